' Maps department and workgroup names to their RedBr numbers and hands out unused UInt32 IDs,
' alongside the help button handler. Both name lookups query shared tables through the form-level
' rowTMP and fall back to a default when there is no match or an error. fnGetFreeID and fnGetID
' share listIDs and the caller's freeID counter: each call records the returned ID in listIDs and
' moves freeID past it, wrapping from UInt32.MaxValue to 1. The stState constants name stages of
' checking and importing data.
Partial Public Class frmImport
    Inherits System.Windows.Forms.Form

#Region "Local Variables"
    Private Structure stState
        Public Const CheckData_STARTED As Byte = 1
        Public Const CheckData_CANCEL As Byte = 2
        Public Const CheckData_FINISHED As Byte = 3
        Public Const Import_STARTED As Byte = 4
        Public Const Import_CANCEL As Byte = 5
        Public Const Import_FINISHED As Byte = 6
        Public Const RESET As Byte = 7
        Public Const FAILED As Byte = 8
        Public Const OK As Byte = 9
    End Structure
#End Region

#Region "Functions"

    Private Function fnGet_Department(ByRef strDep As String) As Integer
        Try
            If strDep = My.Resources.Resources.DepartmentGeneral Then
                Return 1
            Else
                ' Single quotes are doubled so a name with an apostrophe still forms a valid
                ' DataTable.Select filter; 1 is returned for the general name, no match or any
                ' exception.
                rowTMP = gdtDepartments.Select("Name = '" & Replace(strDep, "'", "''") & "'").FirstOrDefault
                If Not IsNothing(rowTMP) Then
                    Return rowTMP("RedBr")
                Else
                    Return 1
                End If
            End If
        Catch ex As Exception
            Return 1
        End Try
    End Function

    Private Function fnGet_Workgroup(ByRef strWrkg As String) As Integer
        Try
            If strWrkg = My.Resources.Resources.None Then
                Return 0
            Else
                ' Same lookup for workgroups, but 0 is the default for None, no match or an
                ' exception.
                rowTMP = gdtWorkgroups.Select("Name = '" & Replace(strWrkg, "'", "''") & "'").FirstOrDefault
                If Not IsNothing(rowTMP) Then
                    Return rowTMP("RedBr")
                Else
                    Return 0
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function fnGetFreeID(ByRef freeID As UInt32, intStartIndex As Integer) As UInt32
        If listIDs.Count > 0 Then
            ' When IDs are already recorded, the search goes through fnGetID; when none are,
            ' freeID is taken as it is.
            Return fnGetID(freeID, intStartIndex)
        Else
            listIDs.Add(freeID)
            Dim intTmp As UInt32 = freeID
            If freeID = UInt32.MaxValue Then
                freeID = 1
            Else
                freeID += 1
            End If
            Return intTmp
        End If
    End Function

    ''' <summary>
    ''' Walks listIDs from intStartIndex, skipping IDs equal to freeID and inserting freeID before
    ''' the first larger one, which keeps an ascending list ascending; e.g. with {3,4,7} and freeID
    ''' 3, 3 and 4 are taken, so 5 is inserted before 7 and returned, leaving freeID at 6.
    ''' </summary>
    Private Function fnGetID(ByRef freeID As UInt32, intStartIndex As Integer) As UInt32
        Dim intTmp As UInt32
        For i As Integer = intStartIndex To listIDs.Count - 1
            If listIDs(i) > freeID Then
                listIDs.Insert(i, freeID)
                intTmp = freeID
                If freeID = UInt32.MaxValue Then
                    freeID = 1
                Else
                    freeID += 1
                End If
                Exit For
            ElseIf listIDs(i) >= freeID AndAlso listIDs(i) = freeID Then
                If freeID = UInt32.MaxValue Then
                    freeID = 1
                Else
                    freeID += 1
                End If
                If i + 1 < listIDs.Count Then
                    intTmp = fnGetID(freeID, i + 1)
                    Exit For
                Else
                    intTmp = freeID
                    listIDs.Add(freeID)
                    Exit For
                End If
            End If
        Next
        ' intTmp stays 0 when every remaining ID is below freeID, so freeID is appended at the
        ' end.
        If intTmp = 0 Then
            intTmp = freeID
            listIDs.Add(freeID)
            If freeID = UInt32.MaxValue Then
                freeID = 1
            Else
                freeID += 1
            End If
        End If
        Return intTmp
    End Function

#End Region

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "export.html")
        Catch ex As Exception
            Dim notification As frmNotification = New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            notification.Show()
        End Try
    End Sub

End Class
