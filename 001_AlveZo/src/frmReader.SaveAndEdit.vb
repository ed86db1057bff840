' Edits one reader record and pushes the change to the server. SaveChanges validates the form,
' copies the existing row rowR into a new row, and overwrites its columns from the controls. If
' the copy differs from rowR, it serializes the copy and sends it through the shared
' glistMessageForServer buffer with frmKomunikacija.fnSendCommandToServer.
' cbType_SelectedIndexChanged shows, hides and presets controls for each reader type, and these
' are the controls SaveChanges later reads, so the two share the same type groupings. The
' display-text buttons build a framed packet for the reader's controller and send it through the
' same buffer, which each sender clears and refills before sending.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class frmReader
    Inherits Form

    ''' <summary>
    ''' Because of On Error Resume Next, a failing statement is skipped and execution continues. For
    ''' example, a CInt on non-numeric text skips that assignment, and the column keeps the value
    ''' copied from rowR.
    ''' </summary>
    Private Sub SaveChanges()
        On Error Resume Next
        ' Collects the time-zone grid as a bit mask, filled in by the loop further down.
        Dim lngTZ As Integer = 0


        ' An empty name only moves focus back to the name box; nothing is built or sent.
        If txtName.Text.Length = 0 Then
            ActiveControl = txtName
            Exit Sub
        ElseIf Not fnCheckSerial(cboxSerial.Text) Then
            cboxSerial.Text = ""
            ActiveControl = cboxSerial
            Exit Sub
        End If

        ' Dashes are stripped before comparing. 111111111 is the serial that non-biometric types
        ' are given below, so it is exempt from the uniqueness check and many readers can carry
        ' it.
        If Replace(cboxSerial.Text, "-", "") <> "111111111" Then
            ' A duplicate is another reader with the same serial (its RedBr differs, so the edited
            ' reader does not match itself) or any controller with that serial. The digits are put
            ' into the filter unquoted.
            If gdtReaders.Select("Serial = " & Replace(cboxSerial.Text, "-", "") & " AND RedBr <> " & rowR.Item("RedBr").ToString).Count > 0 OrElse _
                gdtControlers.Select("Serial = " & Replace(cboxSerial.Text, "-", "")).Count > 0 Then

                'Potrebno je da ima samo jedan unos za 11111111
                Dim ffrm As New frmNotification(NotificationType.error, My.Resources.DuplicateControllerSN, NotificationDialogType.OK, False, Nothing)
                ffrm.Show()
                cboxSerial.Focus()
                Exit Sub
            End If
        End If

        ' In FOC mode only a change to a type rejected by fnIsBiometryNOT_FOC is blocked. Keeping
        ' the current type is always allowed.
        If gblnFOC_Mode Then
            Dim currentType As Integer = CInt(rowR("Type"))
            Dim newType As Integer = CInt(cbType.SelectedValue)
            If newType <> currentType Then
                If fnIsBiometryNOT_FOC(newType) Then
                    Dim frmN As New frmNotification(NotificationType.error, My.Resources.FOC_MODE_message2, NotificationDialogType.OK, False, Nothing)
                    frmN.Show(Me)
                    Exit Sub
                End If
            End If
        End If

        ' Blank ID boxes become "0" so these text values are never empty when they are stored
        ' below.
        If txtWrong_Code.Text.Length = 0 Then
            txtWrong_Code.Text = "0"
        End If

        If txtA.Text.Length = 0 Then
            txtA.Text = "0"
        End If

        If txtB.Text.Length = 0 Then
            txtB.Text = "0"
        End If

        Dim rowNewReader As DataRow
        rowNewReader = gdtReaders.NewRow

        ' Starting from rowR's values keeps every column the form does not set, so the change
        ' check later compares only what the user could edit.
        rowNewReader.ItemArray = rowR.ItemArray
        ' Only biometric types keep the typed serial; all others get the shared 111111111.
        If fnIsBiometry(CInt(cbType.SelectedValue)) Then
            rowNewReader.Item("Serial") = Replace(cboxSerial.Text, "-", "")
        Else
            rowNewReader.Item("Serial") = 111111111
        End If
        rowNewReader.Item("Name") = txtName.Text
        rowNewReader.Item("Door") = cboDoor.SelectedIndex + 1
        rowNewReader.Item("BypassAPB") = cbBypassAPB.Checked
        rowNewReader.Item("APBResetTime") = dtpAPB.Value
        rowNewReader.Item("AccessDeniedAllowed") = CInt(txtBadIDNumber.Text)
        rowNewReader.Item("DeniedBlockTime") = CInt(txtDeniedBlockTime.Text)
        rowNewReader.Item("WType") = CInt(cbWiegand.SelectedValue)
        rowNewReader.Item("Type") = CInt(cbType.SelectedValue)

        If cbBuzzer.Checked Then
            rowNewReader.Item("BuzzerLevel") = 1
        Else
            rowNewReader.Item("BuzzerLevel") = 0
        End If

        rowNewReader.Item("SendWrongFinger") = chkSend_Wrong_Finger.Checked
        rowNewReader.Item("WrongFingerID") = txtWrong_Finger.Text
        rowNewReader.Item("SendWrongKeycode") = chkSend_Wrong_Code.Checked
        rowNewReader.Item("WrongKeycodeID") = txtWrong_Code.Text
        rowNewReader.Item("ASendWiegand") = chkSend_A.Checked
        rowNewReader.Item("BSendWiegand") = chkSendB.Checked
        rowNewReader.Item("AID") = txtA.Text
        rowNewReader.Item("BID") = txtB.Text

        ' The selected text is matched against resource strings. Any other text, including an
        ' empty one, gives 82.
        Select Case cboxSecurity.Text

            Case My.Resources.SupremaSecurityLevel80
                rowNewReader.Item("SecurityLevel") = 80
            Case My.Resources.SupremaSecurityLevel81
                rowNewReader.Item("SecurityLevel") = 81
            Case Else
                rowNewReader.Item("SecurityLevel") = 82
        End Select

        rowNewReader.Item("Sensitivity") = CInt(cboxSensitivity.Text)

        Dim intType As Integer = CInt(rowNewReader.Item("Type"))

        ' These type groups mirror cbType_SelectedIndexChanged, which fills or locks the combos
        ' read here. For example, type 9 always gets 4. Type 52 gets 6 when the basic combo holds
        ' 6, and 5 for any other value.
        Select Case intType


            Case 1, 4, 5, 6, 11, 14, 16, 19, 24, 27, 32, 33, 36, 39, 41, 44, 55, 57, 58, 59, 61
                'bioMORPH signature: 1 - enter, 0 - exit
                rowNewReader.Item("EntryMode") = 1

            Case 8, 21, 22, 30, 31
                rowNewReader.Item("EntryMode") = CByte(cboxEntryModeBasic.SelectedValue)

            Case 2, 3, 7, 10, 12, 17, 18, 20, 25, 26, 28, 37, 38, 40, 42, 43, 45

                ' Text that matches none of the four resources, which includes the EntryMode240
                ' entry, falls to 240.
                Select Case cboxEntryModeBio.Text
                    Case My.Resources.EntryMode170
                        rowNewReader.Item("EntryMode") = 170
                    Case My.Resources.EntryMode172
                        rowNewReader.Item("EntryMode") = 172
                    Case My.Resources.EntryMode252
                        rowNewReader.Item("EntryMode") = 252
                    Case My.Resources.EntryMode255
                        rowNewReader.Item("EntryMode") = 255
                    Case Else
                        rowNewReader.Item("EntryMode") = 240
                End Select

            Case 9, 29, 35
                rowNewReader.Item("EntryMode") = 4

            Case 15, 23, 34
                rowNewReader.Item("EntryMode") = 2

            Case 52, 56, 60, 62
                If CInt(cboxEntryModeBasic.SelectedValue) = 6 Then
                    rowNewReader.Item("EntryMode") = 6
                Else rowNewReader.Item("EntryMode") = 5
                End If

            Case Else
                'bioMORPH signature: 1 - enter, 0 - exit
                rowNewReader.Item("EntryMode") = 1

        End Select

        ' cbBacklight sets bit 0 and cbBacklightKeypad sets bit 1, so both checked gives 3 and
        ' only the keypad box gives 2.
        Dim byteBackLight As Byte = 0
        If cbBacklight.Checked Then byteBackLight = 1
        If cbBacklightKeypad.Checked Then byteBackLight = byteBackLight Or 2

        rowNewReader.Item("Backlight") = byteBackLight
        rowNewReader.Item("UsersRequired") = CInt(cboxUsersRequired.Text)

        ' Every area is checked by name and the RedBr of the last match is stored. If no name
        ' matches, the value copied from rowR stays.
        For Each rowA As DataRow In gdtAreas.Rows
            If rowA.Item("Name").ToString = cboAreaEnter.Text Then rowNewReader.Item("AreaEnter") = rowA.Item("RedBr")
            If rowA.Item("Name").ToString = cboAreaExit.Text Then rowNewReader.Item("AreaExit") = rowA.Item("RedBr")
        Next

        rowNewReader.Item("AccessByTZ") = checkAccessByTZ.Checked


        ' The stored flag is the inverse of the checkbox.
        rowNewReader.Item("FAByTZ") = Not chkFAByTZ.Checked

        ' Grid row X sets bit 23 - X, so the first row is the highest bit. Checking rows 0 and 23
        ' gives 8388608 + 1 = 8388609.
        For X = 0 To dgvTZ.Rows.Count - 1
            If CType(dgvTZ.Item(0, X).Value, Boolean) Then lngTZ += CInt(Math.Pow(2, 23 - X))
        Next

        rowNewReader.Item("FATZ") = lngTZ

        ' Reset to 0 first, so a camera name with no match saves as 0 rather than keeping the old
        ' camera, unlike the area columns above.
        rowNewReader.Item("Camera") = 0

        For Each rowA As DataRow In gdtCameras.Rows
            If rowA.Item("Name").ToString = comboCamera.Text Then rowNewReader.Item("Camera") = CInt(rowA.Item("RedBr")) : Exit For
        Next

        rowNewReader.Item("ChannelAssigment1") = comboChannel1.SelectedValue
        rowNewReader.Item("ChannelAssigment2") = comboChannel2.SelectedValue
        rowNewReader.Item("ChannelAssigment3") = comboChannel3.SelectedValue
        rowNewReader.Item("ChannelAssigment4") = comboChannel4.SelectedValue

        ' An address of 0 marks the display as disabled, and an expiry of 0 marks a permanent code
        ' or card number. In either case the expiry text box is not read.
        rowNewReader.Item("DisplayAddress") = If(checkEnableDisplay.Checked, CByte(comboDisplayAddress.Text), 0)
        rowNewReader.Item("DisplayEventCodeExpiry") = If(CheckEventCodePermanent.Checked, 0, CByte(txtEventCodeExpiryTime.Text))
        rowNewReader.Item("DisplaySendCard") = If(checkSendCardNumber.Checked, 1, 0)
        rowNewReader.Item("DisplayCardExpiry") = If(checkCardNumberPermanent.Checked, 0, CByte(txtCardNumberExpiryTime.Text))

        ' The third PIN option is stored as 255.
        If RadioButtonPIN0.Checked Then
            rowNewReader.Item("PINLength") = 0
        ElseIf RadioButtonPIN1.Checked Then
            rowNewReader.Item("PINLength") = 1
        Else
            rowNewReader.Item("PINLength") = 255
        End If

        ' A message is built only when the helper reports a difference between the original and
        ' the edited row; otherwise the user is told nothing changed.
        If fnHasChangesInDATAROW_PutNULLs(rowR, rowNewReader) Then

            ' Message layout: 0x04, sub-code 2, payload length low byte, length high byte, then
            ' the compressed row. A 300-byte payload gives length bytes 0x2C and 0x01.
            glistMessageForServer.Clear()

            glistMessageForServer.Add(&H4)
            glistMessageForServer.Add(2) '2 - Editovanje

            Dim retVal As Byte() = fnSerializeAndCompressDATAROW(rowNewReader)

            ' If serialization returns Nothing, nothing is sent and no notice is shown.
            If Not IsNothing(retVal) Then

                glistMessageForServer.Add(retVal.Count And &HFF)
                glistMessageForServer.Add((retVal.Count >> 8) And &HFF)
                glistMessageForServer.AddRange(retVal)

                ' rowNewReader came from NewRow and is never added to gdtReaders, so a failed send
                ' leaves local data untouched and only shows a notice.
                If Not frmKomunikacija.fnSendCommandToServer Then
                    Dim frmN As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmN.Show()
                End If

            End If
        Else
            Dim frmNottif As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
            frmNottif.Show()
        End If
    End Sub
    ''' <summary>
    ''' Reconfigures the form for the chosen reader type. The type is looked up by primary key in
    ''' gdtRType, and an unknown type leaves every control as it was.
    ''' </summary>
    Private Sub cbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbType.SelectedIndexChanged

        On Error Resume Next

        Dim intType As Integer = CInt(cbType.SelectedValue)
        Dim rowT As DataRow = gdtRType.Rows.Find(intType)

        If Not IsNothing(rowT) Then

            ' For type 7 with language 2, the handler tries Readers\7_2.rtf, then Readers\7_1.rtf,
            ' and otherwise clears the info box.
            Dim strPath As String = $"{My.Application.Info.DirectoryPath}\Readers\{intType}"

            ' The Image property is passed ByRef, so when the key is missing TryGetValue writes
            ' back Nothing and the picture is cleared.
            gdicImageList.TryGetValue($"Reader{intType}", picReader.Image)

            If File.Exists(strPath & "_" & gstrLanguageNumber & ".rtf") Then
                txtInfo.LoadFile(strPath & "_" & gstrLanguageNumber & ".rtf", RichTextBoxStreamType.RichText)
            ElseIf File.Exists(strPath & "_1.rtf") Then
                txtInfo.LoadFile(strPath & "_1.rtf", RichTextBoxStreamType.RichText)
            Else txtInfo.Clear()
            End If


            ' The link covers the whole label text and carries the WebLink value, which
            ' lblWebLink_LinkClicked opens.
            If Not IsNothing(rowT.Item("WebLink")) AndAlso Not IsDBNull(rowT.Item("WebLink")) Then
                lblWebLink.Visible = True
                lblWebLink.Links.Clear()
                lblWebLink.Links.Add(0, lblWebLink.Text.Length, rowT.Item("WebLink").ToString)
            Else
                lblWebLink.Links.Clear()
                lblWebLink.Visible = False
            End If

            ' Only type 48 shows the four channel combos and hides the Wiegand and basic
            ' entry-mode controls. SaveChanges still writes the channel values for every type.
            Dim boolHideStuff As Boolean = intType = 48
            comboChannel1.Visible = boolHideStuff
            comboChannel2.Visible = boolHideStuff
            comboChannel3.Visible = boolHideStuff
            comboChannel4.Visible = boolHideStuff
            lblChannel1.Visible = boolHideStuff
            lblChannel2.Visible = boolHideStuff
            lblChannel3.Visible = boolHideStuff
            lblChannel4.Visible = boolHideStuff
            cbWiegand.Visible = Not boolHideStuff
            lblWiegand.Visible = Not boolHideStuff
            cboxEntryModeBasic.Visible = Not boolHideStuff
            lblEntryModeBasic.Visible = Not boolHideStuff

            ' The biometric tab is added only when it is absent, so switching between biometric
            ' types never adds it twice.
            If fnIsBiometry(intType) Then

                If tabReader.TabPages("tabBiometric") Is Nothing Then
                    tabReader.TabPages.Add(tabBiometric)
                End If

                lblEntryModeBasic.Visible = False
                cboxEntryModeBasic.Visible = False

                cbBacklight.Visible = fnIsWithProgrammableBacklight(intType)
                cbBacklightKeypad.Visible = fnIsWithKeypadBacklight(intType)

                Label4.Visible = Not fnIsBiometryDigitalPersona(intType)
                cboxSensitivity.Visible = Not fnIsBiometryDigitalPersona(intType)

                chkSend_Wrong_Finger.Visible = Not fnIsFOCBiometry(intType)
                txtWrong_Finger.Visible = Not fnIsFOCBiometry(intType)


                Select Case intType


                    ' These are the same types SaveChanges reads from cboxEntryModeBio. Each
                    ' subgroup offers three modes and preselects one by text: 255 for the first
                    ' subgroup and 252 for the second.
                    Case 2, 3, 7, 10, 12, 17, 18, 20, 25, 26, 28, 37, 38, 40, 42, 43, 45

                        'Del Panel
                        tlpKeypadBio.Enabled = True

                        Select Case intType

                            Case 2, 3, 10, 20, 28, 40, 45

                                cboxEntryModeBio.Items.Clear()
                                cboxEntryModeBio.Items.Add(My.Resources.EntryMode240)
                                cboxEntryModeBio.Items.Add(My.Resources.EntryMode255)
                                cboxEntryModeBio.Items.Add(My.Resources.EntryMode170)
                                cboxEntryModeBio.Text = My.Resources.EntryMode255

                            Case 7, 12, 17, 18, 25, 26, 37, 38, 42, 43

                                cboxEntryModeBio.Items.Clear()
                                cboxEntryModeBio.Items.Add(My.Resources.EntryMode240)
                                cboxEntryModeBio.Items.Add(My.Resources.EntryMode252)
                                cboxEntryModeBio.Items.Add(My.Resources.EntryMode172)
                                cboxEntryModeBio.Text = My.Resources.EntryMode252

                        End Select

                    Case Else

                        tlpKeypadBio.Enabled = False

                End Select


                ' The wrong-keycode option appears only for type 3, and the A/B Wiegand options
                ' only for types 3 and 10.
                If intType = 3 Then
                    chkSend_Wrong_Code.Visible = True
                    txtWrong_Code.Visible = True
                Else
                    chkSend_Wrong_Code.Visible = False
                    txtWrong_Code.Visible = False
                End If

                If intType = 3 OrElse intType = 10 Then
                    chkSend_A.Visible = True
                    chkSendB.Visible = True
                    txtA.Visible = True
                    txtB.Visible = True
                Else
                    chkSend_A.Visible = False
                    chkSendB.Visible = False
                    txtA.Visible = False
                    txtB.Visible = False
                End If

            Else

                ' Non-biometric types drop the biometric tab if it is present.
                If tabReader.TabPages("tabBiometric") IsNot Nothing Then
                    tabReader.TabPages.Remove(tabBiometric)
                End If


                Select Case intType

                    Case 8, 21, 22, 30, 31
                        lblEntryModeBasic.Visible = True
                        cboxEntryModeBasic.Visible = True
                        cboxEntryModeBasic.Enabled = True
                        ' This group is editable and preset from the stored EntryMode.
                        cboxEntryModeBasic.SelectedValue = CByte(rowR.Item("EntryMode"))

                    Case 9, 29, 35
                        lblEntryModeBasic.Visible = True
                        cboxEntryModeBasic.Visible = True
                        ' Fixed at 4 and locked, matching the value SaveChanges forces for types
                        ' 9, 29 and 35.
                        cboxEntryModeBasic.SelectedValue = 4
                        cboxEntryModeBasic.Enabled = False

                    Case 15, 23, 34
                        lblEntryModeBasic.Visible = True
                        cboxEntryModeBasic.Visible = True
                        ' Fixed at 2 and locked, matching SaveChanges for types 15, 23 and 34.
                        cboxEntryModeBasic.SelectedValue = 2
                        cboxEntryModeBasic.Enabled = False

                    Case 52, 56, 60, 62
                        lblEntryModeBasic.Visible = True
                        cboxEntryModeBasic.Visible = True
                        cboxEntryModeBasic.Enabled = True
                        ' The stored mode is kept when it is one of KeypadEntryModes; otherwise
                        ' the third element of that list is selected.
                        cboxEntryModeBasic.SelectedValue = If(KeypadEntryModes.Contains(CByte(rowR.Item("EntryMode"))), CByte(rowR.Item("EntryMode")), KeypadEntryModes(2))

                    Case Else
                        lblEntryModeBasic.Visible = False
                        cboxEntryModeBasic.Visible = False

                End Select

            End If

            'Button visibility
            Select Case intType

                ' The range 52 To 62 also covers types that appear in no other list here.
                Case 52 To 62
                    btnConfigGen2Reader.Visible = True

                Case Else
                    btnConfigGen2Reader.Visible = False

            End Select

        End If




    End Sub
    ''' <summary>
    ''' Only the digits 48–57 and backspace (8) get through; every other key is swallowed.
    ''' </summary>
    Private Sub txtBadIDNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBadIDNumber.KeyPress, txtDeniedBlockTime.KeyPress
        X = AscW(e.KeyChar)
        e.Handled = Not ((X > 47 And X < 58) Or X = 8)
    End Sub
    ''' <summary>
    ''' Non-numeric text or a value above 255 shows a notice and keeps focus in the box.
    ''' </summary>
    Private Sub txtBadIDNumber_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBadIDNumber.LostFocus
        On Error Resume Next
        If Not IsNumeric(txtBadIDNumber.Text) Then
            Dim myfrm As New frmNotification(NotificationType.information, My.Resources.EnterAccessDeniedAllowed, NotificationDialogType.OK, False, Nothing)
            myfrm.Show()
            ActiveControl = txtBadIDNumber
        Else
            If CInt(txtBadIDNumber.Text) > 255 Then
                Dim myfrm As New frmNotification(NotificationType.information, My.Resources.EnterAccessDeniedAllowed, NotificationDialogType.OK, False, Nothing)
                myfrm.Show()
                ActiveControl = txtBadIDNumber
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same range rule as the box above, using the same notice text.
    ''' </summary>
    Private Sub txtDeniedBlockTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeniedBlockTime.LostFocus
        On Error Resume Next
        If Not IsNumeric(txtDeniedBlockTime.Text) Then
            Dim myfrm As New frmNotification(NotificationType.information, My.Resources.EnterAccessDeniedAllowed, NotificationDialogType.OK, False, Nothing)
            myfrm.Show()
            ActiveControl = txtDeniedBlockTime
        Else
            If CInt(txtDeniedBlockTime.Text) > 255 Then
                Dim myfrm As New frmNotification(NotificationType.information, My.Resources.EnterAccessDeniedAllowed, NotificationDialogType.OK, False, Nothing)
                myfrm.Show()
                ActiveControl = txtDeniedBlockTime
            End If
        End If
    End Sub
    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub
    Private Sub txtInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles txtInfo.LinkClicked
        Process.Start(e.LinkText)
    End Sub
    Private Sub lblWebLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWebLink.LinkClicked
        Process.Start(e.Link.LinkData.ToString)
    End Sub
    ''' <summary>
    ''' BeginInvoke queues ChangeText to run after this handler returns, so the truncation happens
    ''' once the selection change has finished.
    ''' </summary>
    Private Sub cboxSerial_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboxSerial.SelectedIndexChanged

        BeginInvoke(New ChangeTextDelegete(AddressOf ChangeText))

    End Sub
    ''' <summary>
    ''' A help failure is logged through subAddEventToTable and no message is shown to the user.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "readers.html")
        Catch ex As Exception
            subAddEventToTable(Now(), System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps at most the first 12 characters, so "123-456-789-0" becomes "123-456-789-".
    ''' </summary>
    Public Sub ChangeText()
        cboxSerial.Text = Strings.Left(cboxSerial.Text, 12)
    End Sub

    Private Sub txtWrong_Finger_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWrong_Finger.KeyPress, _
        txtWrong_Code.KeyPress, txtA.KeyPress, txtB.KeyPress, txtCardNumberExpiryTime.KeyPress, txtEventCodeExpiryTime.KeyPress
        X = AscW(e.KeyChar)
        e.Handled = Not ((X > 47 And X < 58) Or X = 8)
    End Sub

    ''' <summary>
    ''' Turning the display on restores the stored address and turns 0 into 1, because SaveChanges
    ''' treats 0 as disabled.
    ''' </summary>
    Private Sub checkEnableDisplay_CheckedChanged(sender As Object, e As EventArgs) Handles checkEnableDisplay.CheckedChanged
        comboDisplayAddress.Enabled = checkEnableDisplay.Checked
        If checkEnableDisplay.Checked Then
            comboDisplayAddress.Text = rowR.Item("DisplayAddress").ToString
            If comboDisplayAddress.Text = "0" Then comboDisplayAddress.Text = "1"
        Else
            comboDisplayAddress.Text = "0"
        End If
    End Sub

    Private Sub checkCardNumberPermanent_CheckedChanged(sender As Object, e As EventArgs) Handles checkCardNumberPermanent.CheckedChanged
        txtCardNumberExpiryTime.Enabled = Not checkCardNumberPermanent.Checked
    End Sub

    ''' <summary>
    ''' An empty box becomes 3 and values above 255 are capped, so the later CByte conversions get a
    ''' value in the byte range.
    ''' </summary>
    Private Sub txtEventCodeExpiryTime_Leave(sender As Object, e As EventArgs) Handles txtEventCodeExpiryTime.Leave, txtCardNumberExpiryTime.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)
        If txtBox.TextLength = 0 Then txtBox.Text = "3"
        If CInt(txtBox.Text) > 255 Then txtBox.Text = "255"
    End Sub

    ''' <summary>
    ''' The Tag of the clicked button selects the text box and also goes into the command byte. For
    ''' button 2 that byte is 2 + 0x77 = 0x79. A Tag that cannot convert to a byte ends in the Catch
    ''' block.
    ''' </summary>
    Private Sub btnDisplayText1_Click(sender As Object, e As EventArgs) Handles btnDisplayText1.Click, btnDisplayText2.Click, btnDisplayText3.Click
        Try
            Dim btnIn As Button = CType(sender, Button)
            Dim selectedText As String

            'Can only be 1 2 OR 3
            Dim btnNum As Byte = CByte(btnIn.Tag)
            Select Case btnNum
                Case 2 ' second button
                    selectedText = txtDisplayText2.Text
                Case 3 ' third button
                    selectedText = txtDisplayText3.Text
                Case Else ' default to 1
                    selectedText = txtDisplayText1.Text
            End Select

            Dim glistPayload As New List(Of Byte) From {
                CByte(comboDisplayAddress.Text), CByte(&H3),
                CByte(0), CByte(btnNum + &H77),
                CByte(0)}

            ' The payload is 5 header bytes plus the fixed 16 text bytes, 21 in total. That count
            ' is inserted first, then 0x02 in front of it.
            glistPayload.AddRange(GetFixedTextBytes(selectedText))
            glistPayload.Insert(0, CByte(glistPayload.Count))
            glistPayload.Insert(0, CByte(&H2))

            ' The CRC covers the 0x02, the count and the 21 bytes. The leading 0x22 is added
            ' afterwards, so the CRC does not include it.
            glistPayload.AddRange(CRC.fnCRC_EWS(glistPayload))

            glistPayload.Insert(0, CByte(&H22))

            glistMessageForServer.Clear()
            ' Server message: 0x02, 0x84, the controller number as 4 bytes from BitConverter, one
            ' length byte, then the framed packet.
            glistMessageForServer.Add(&H2)
            glistMessageForServer.Add(&H84)

            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rowR.Item("Controller"))))

            glistMessageForServer.Add(CByte(glistPayload.Count))

            glistMessageForServer.AddRange(glistPayload)

            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim frmN As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmN.Show()
            End If

        Catch ex As Exception
            subAddEventToTable(Now(), System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
            Dim frmErr As New frmNotification(NotificationType.error, ex.Message, NotificationDialogType.OK, False, Nothing)
            frmErr.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Produces a fixed 16-byte field in which unused bytes stay zero. "AB" becomes 41 42 followed
    ''' by 14 zero bytes.
    ''' </summary>
    Function GetFixedTextBytes(txtX As String) As Byte()

        Dim glistReturn As Byte() = New Byte(15) {}

        Dim byArrayText As Byte() = System.Text.Encoding.Unicode.GetBytes(txtX)

        Dim glistInner As Byte() = fnRemoveZeros(byArrayText)

        Array.ConstrainedCopy(glistInner, 0, glistReturn, 0, glistInner.Length)

        Return glistReturn

    End Function
    ''' <summary>
    ''' Keeps the even-index bytes of UTF-16 text, which is the low byte of each character, and
    ''' places them into a new 16-byte array.
    ''' </summary>
    Friend Function fnRemoveZeros(arrIn As Byte()) As Byte()

        Dim arrReturn As Byte() = New Byte(15) {}

        ' An empty string gives an empty array here, which returns all zeros.
        If arrIn.Length > 1 Then

            For i As Integer = 0 To arrIn.Length - 1 Step 2

                arrReturn(i / 2) = arrIn(i)

            Next

        End If

        Return arrReturn

    End Function

    ''' <summary>
    ''' While the permanent box is checked, SaveChanges stores 0 and does not read the expiry box.
    ''' </summary>
    Private Sub CheckEventCodePermanent_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEventCodePermanent.CheckedChanged
        txtEventCodeExpiryTime.Enabled = Not CheckEventCodePermanent.Checked
    End Sub
End Class
