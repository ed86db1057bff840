' Connects the user form to a USB desktop reader in three ways. It reads a card to confirm it
' belongs to the user being added or edited, captures a fingerprint template into the current
' finger slot, and keeps reader-dependent controls and the enrollment tree in step with the
' attached device. USBEventHandler forwards device events to DesktopReaderIN_OUT, which can also
' be called directly. State is shared through form fields such as arrFingers, intFinger,
' blnAddingUser and rowUserSelected. Exceptions are written to the event table and not rethrown.
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves only as a holder of Byte constants naming the button states that are passed to
    ''' subButtonsVisibility.
    ''' </summary>
    Private Structure stButtonPressed
        Const formLoad As Byte = 0

        Const NewUser As Byte = 1
        Const SaveNewUser As Byte = 2
        Const Cancel As Byte = 3

        Const EditExistingUser As Byte = 4
        Const SaveExistingUser As Byte = 5
        Const DeleteUser As Byte = 6

        Const EnrollFinger As Byte = 7
        Const EnrollFingerFinished As Byte = 8

        Const dgvUsersRowsAddedOrRemoved As Byte = 9
    End Structure


    Private Function subObrabotiUSB_WriteFinger_CheckID() As Boolean
        Try
            Dim r = USBReader.ReadCardID(CByte(ComboCardType.SelectedValue))
            ' The code treats 255 as a successful read; any other code, or a card type other than
            ' 2, returns False without showing a message.
            If r.ErrorCode <> 255 Then Return False 'Error od citac
            If r.CardType <> 2 Then Return False 'Ne e MIFARE

            Dim ID As String
            ' With card type 2 and the 7-byte option on, the converted ID is compared instead of
            ' the raw one. In both cases the first four bytes become an unsigned integer, so bytes
            ' 1,0,0,0 give "1" on a little-endian machine.
            If CByte(ComboCardType.SelectedValue) = 2 AndAlso gblnConvertMifare7Bytes Then
                ID = BitConverter.ToUInt32(r.IDConverted7to4, 0).ToString
            Else
                ID = BitConverter.ToUInt32(r.ID, 0).ToString
            End If

            Dim ids As New Generic.List(Of String)
            ' While adding, IDs come from the unsaved text boxes; while editing, they come from
            ' the stored row, so unsaved edits are not compared.
            If blnAddingUser = True Then
                ids.AddRange({txtID.Text, txtID1.Text, txtID2.Text, txtID3.Text})
            Else
                ids.AddRange({rowUserSelected.Item("ID").ToString, rowUserSelected.Item("ID1").ToString, rowUserSelected.Item("ID2").ToString, rowUserSelected.Item("ID3").ToString})
            End If

            ' The match is exact string equality on the decimal text, so a leading zero or space
            ' in a stored ID prevents a match.
            If Not ids.Exists(Function(q) q = ID) Then
                Dim ff As New frmNotification(NotificationType.error, My.Resources.CardIsNoUser & vbCrLf & My.Resources.SaveTheChangesMade, NotificationDialogType.OK, False, Nothing)
                ff.Show()
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            Return False
        End Try
    End Function

    Private Sub subEnrollFingerFromUSBDeskReader()
        subButtonsVisibility(stButtonPressed.EnrollFinger)
        ' Buttons and USB controls are hidden and disabled before the read. They are restored at
        ' the end even when the read fails, because the Try block catches every exception.
        subSetUSBControlsVisibility(False)
        subSetUSBControlsEnabled(False)

        Try
            Dim rez = USBReader.GetFingerTemlate()
            If rez.ErrorCode = 255 Then
                ' Template and quality go into the slot at intFinger, and the label named lblF
                ' plus that index shows the quality; for example, index 3 updates lblF3.
                arrFingers(intFinger) = rez.Template
                arrFingersQuality(intFinger) = CByte(rez.Quality)
                With tabEnroll.Controls.Find("lblF" & intFinger.ToString, True).OfType(Of Label).First
                    .Text = rez.Quality.ToString
                    .ImageKey = "FingerON"
                End With
            Else
                ' The message is looked up by a resource name built from the error code; for
                ' example, code 5 looks up "USBError5".
                MessageBox.Show(My.Resources.ResourceManager.GetString($"USBError{rez.ErrorCode}"), My.Resources.frmUsers_tsmiEnroll_Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

        subButtonsVisibility(stButtonPressed.EnrollFingerFinished)
        subSetUSBControlsVisibility(True)
        subSetUSBControlsEnabled(True)
    End Sub


    Public Sub USBEventHandler(sender As Object, e As DesktopReader.USBEventArgs)
        DesktopReaderIN_OUT()
    End Sub

    Public Sub DesktopReaderIN_OUT()
        Try
            ' A reader counts as present when AttachedDevice is not 255 or when PROXUSBXSDetected
            ' is set.
            Dim cardReader As Boolean = (USBReader.AttachedDevice <> 255 OrElse PROXUSBXSDetected)
            ' Each read button also stays enabled when its ID type selection is 7, even without a
            ' reader.
            btnReadCardID.Enabled = cardReader OrElse CInt(cbIDType.SelectedValue) = 7
            btnReadCardID_1.Enabled = cardReader OrElse CInt(cbIDType1.SelectedValue) = 7
            btnReadCardID_2.Enabled = cardReader OrElse CInt(cbIDType2.SelectedValue) = 7
            btnReadCardID_3.Enabled = cardReader OrElse CInt(cbIDType3.SelectedValue) = 7

            tsmiWriteF1.Enabled = cardReader
            tsmiWriteF2.Enabled = cardReader
            flpDesktopReader.Enabled = cardReader
            pbDesktopReader.Enabled = cardReader

            ' Takes the reader-type row whose PCode equals the attached device code. If no row
            ' matches, the later Item calls throw, and the catch below logs the exception.
            Dim drDR = gdtDesktopRType.Select($"PCode = {USBReader.AttachedDevice}").FirstOrDefault

            Select Case USBReader.AttachedDevice
                Case 41, 42
                    Dim ind As String = drDR.Item("RedBr").ToString
                    ' The My_PC root is inserted at the top only if missing, and the reader's
                    ' child node is added and selected only when its key is new, so repeated
                    ' events don't duplicate nodes.
                    If tvEnroll.Nodes.ContainsKey("My_PC") = False Then tvEnroll.Nodes.Insert(0, "My_PC", My.Resources.My_PC, "My_PC", "My_PC")
                    If tvEnroll.Nodes("My_PC").Nodes.ContainsKey("USBDeskReader_" & ind) = False Then
                        tvEnroll.Nodes("My_PC").Nodes.Add("USBDeskReader_" & ind, drDR.Item("Name").ToString, "DesktopReader_" & ind, "DesktopReader_" & ind)
                        tvEnroll.SelectedNode = tvEnroll.Nodes("My_PC").Nodes("USBDeskReader_" & ind)
                    End If
                Case Else
                    If tvEnroll.Nodes.ContainsKey("My_PC") Then
                        ' For any other device, the children keyed 5 and 4 are removed from My_PC
                        ' if present.
                        If tvEnroll.Nodes("My_PC").Nodes.ContainsKey("USBDeskReader_" & CByte(5)) Then tvEnroll.Nodes("My_PC").Nodes.RemoveByKey("USBDeskReader_" & CByte(5))
                        If tvEnroll.Nodes("My_PC").Nodes.ContainsKey("USBDeskReader_" & CByte(4)) Then tvEnroll.Nodes("My_PC").Nodes.RemoveByKey("USBDeskReader_" & CByte(4))
                    End If
            End Select

            If USBReader.AttachedDevice = 255 Then
                pbDesktopReader.Image = Nothing
                lblDesktopReader.Text = My.Resources.DesktopReaderNotFound
            Else
                pbDesktopReader.Image = ilIkoni.Images("DesktopReader_" & drDR.Item("RedBr").ToString)
                lblDesktopReader.Text = $"{drDR.Item("Name")}, Firmware: {USBReader.AttachedDeviceVersion}"
            End If

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Class
