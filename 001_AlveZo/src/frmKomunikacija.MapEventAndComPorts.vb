' Shows events on every open map form and applies server replies held in arrEventFromServer.
' subWriteEventOnMap finds controls on each map's pbSlika by a key built from the COM type and
' item number, then swaps pictures and rewrites label text. subObrabotiDatatable reads the command
' byte of the latest reply and either shows a failure notice or refills glistCOMPorts. Both
' methods pass any exception to subAddEventToTable as an error entry instead of raising it.
#Region "    IMPORTS    "

Imports System.Net.Sockets
Imports System.Text
Imports System.IO.Ports

#End Region

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

#Region "    PRIVATE VARIABLES    "

#End Region


    Sub subWriteEventOnMap(ByRef DateVreme As Date, ByRef comForItem As Byte, ByRef intRedBrItem As Integer, ByRef intEvent As Integer, ByRef strUser As String, ByRef imgX As Image)


        Try
            Dim formMap As frmMap

            Dim objPctb As PictureBox = New PictureBox

            Dim objLbl As New Label

            Dim objControl As Control

            Dim strName As String = ""



            For Each formMap In frmMain.OwnedForms.OfType(Of frmMap)()
                For Each objControl In formMap.pbSlika.Controls
                    If objControl.Name.Length > 0 Then
                        ' The key is the name from its first "|" onward, so "x|4|12|a" gives
                        ' "|4|12|a". A named control with no "|" makes Remove throw, which ends
                        ' the whole update in the Catch.
                        strName = objControl.Name.Remove(0, objControl.Name.IndexOf("|"))
                    End If

                    Select Case objControl.GetType
                        Case GetType(PictureBox)
                            ' When imgX is Nothing, type 4 shows gimgUserImage, while types 3, 5
                            ' and 6 keep their current picture. Any other type changes no picture.
                            Select Case comForItem
                                Case 3
                                    If Not IsNothing(imgX) Then
                                        ' For comForItem 4 and intRedBrItem 12 the prefix is
                                        ' "|4|12|". The closing "|" keeps item 120 from matching
                                        ' item 12.
                                        If strName.StartsWith("|" & comForItem.ToString & "|" & intRedBrItem.ToString & "|") Then
                                            objPctb = objControl
                                            objPctb.Image = imgX
                                        End If
                                    End If
                                Case 4
                                    If strName.StartsWith("|" & comForItem.ToString & "|" & intRedBrItem.ToString & "|") Then
                                        objPctb = objControl

                                        If Not IsNothing(imgX) Then
                                            objPctb.Image = imgX
                                        Else
                                            objPctb.Image = gimgUserImage
                                        End If

                                    End If
                                Case 5
                                    If Not IsNothing(imgX) Then
                                        If strName.StartsWith("|" & comForItem.ToString & "|" & intRedBrItem.ToString & "|") Then
                                            objPctb = objControl
                                            objPctb.Image = imgX
                                        End If
                                    End If
                                Case 6
                                    If Not IsNothing(imgX) Then
                                        If strName.StartsWith("|" & comForItem.ToString & "|" & intRedBrItem.ToString & "|") Then
                                            objPctb = objControl
                                            objPctb.Image = imgX
                                        End If
                                    End If
                            End Select
                        Case GetType(Label)
                            ' An intEvent of 0 leaves every label untouched, so only pictures
                            ' change.
                            If intEvent = 0 Then
                            Else
                                ' Labels need an exact name match, while pictures need the name to
                                ' start with the key and the "|" after it.
                                If strName = "|" & comForItem.ToString & "|" & intRedBrItem.ToString Then
                                    ' White labels are skipped and keep their text.
                                    If objControl.BackColor <> Color.White Then
                                        objLbl = objControl
                                        If intEvent <> 0 Then
                                            ' Writes three lines: the date, the resource string
                                            ' named "EventX" plus the event number (such as
                                            ' "EventX7"), and the user.
                                            objLbl.Text = DateVreme.ToString & vbNewLine & My.Resources.ResourceManager.GetString("EventX" & intEvent.ToString) & vbNewLine & strUser
                                        Else
                                        End If
                                    End If
                                End If


                            End If
                    End Select


                Next
            Next
        Catch ex As Exception
            ' Pictures and labels changed before the exception stay changed.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub


    Sub subObrabotiDatatable()
        Try
            ' Byte 1 selects the action. Commands other than 0 and 84 are ignored.
            Dim command As Byte = arrEventFromServer(1)

            Select Case command
                Case 0

                    Dim frmNotification As frmNotification

                    frmNotification = New frmNotification(NotificationType.error, My.Resources.DatatableFailure, NotificationDialogType.OK, False, Nothing)

                    frmNotification.Show()

                Case 84

                    'get COM ports count from the received data
                    Dim intCOMPortsLength As Integer = BitConverter.ToInt32(arrEventFromServer, 2)
                    ' Clear the list
                    glistCOMPorts.Clear()
                    ' Bytes 2 to 5 hold the count as an Int32, followed by one byte per port
                    ' starting at index 6. A count of 3 reads indexes 6, 7 and 8. Because the list
                    ' is cleared first, a count of zero or less leaves it empty.
                    If intCOMPortsLength > 0 Then
                        For i = 0 To intCOMPortsLength - 1
                            glistCOMPorts.Add(arrEventFromServer(i + 6))
                        Next
                    End If


            End Select


        Catch ex As Exception
            ' If a reply is shorter than its count claims, the read throws after the clear.
            ' glistCOMPorts then holds only the ports read so far.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try

    End Sub
End Class
