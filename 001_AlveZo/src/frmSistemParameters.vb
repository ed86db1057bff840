' Shows system-wide settings read from the gdtSistem parameter table (rows looked up by Parameter
' name, value in Value1) and sends edits to the server as byte messages built in the shared
' glistMessageForServer list and sent by frmKomunikacija.fnSendCommandToServer. Load fills the
' controls. Save checks the pulling cycle, the encryption fields and FOC conflicts, then sends the
' main settings message, then the encryption string if it changed, then one more command if the
' key length was changed. Other handlers clear every user's fingerprints one record at a time,
' waiting for the server to confirm each, and write the encryption settings straight to a USB
' desktop reader over its COM port.
Imports AlveZo.My.Resources
Public Class frmSistemParameters
    ''' <summary>
    ''' Set by the key-length combo's SelectedIndexChanged handler. Load clears it after filling
    ''' that combo, so only a change the user makes afterwards counts.
    ''' </summary>
    Dim blnEWSUpdateNeeded As Boolean
    ''' <summary>
    ''' Friend so code outside this form can store the RedBr of the user record the server has
    ''' confirmed. The delete-all-fingers loop resets it to 0 and then polls it.
    ''' </summary>
    Friend intUserEditedRedBr As Integer

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        '-------------------------Globalizacija jazik---------------------------------
        Me.Text = frmMain_tsmiSystem_Parameters_Text
        tabSystem.Text = frmSistemParameters_tabSystem_Text
        lblPINSize.Text = frmSistemParameters_Label1_Text
        cboxWebAccess.Text = frmSistemParameters_cboxWebAccess_Text
        chkNetworkDefault.Text = frmSistemParameters_chkNetworkDefault_Text
        chbUsersShadowTable.Text = EnableShadowTable
        lblPullingCycle.Text = frmSistemParameters_lblPullingCycle_Text
        gbCommunicationStartup.Text = frmSistemParameters_gbCommunicationStartup_Text
        rbAutomatic.Text = frmSistemParameters_rbAutomatic_Text
        rbManual.Text = frmSistemParameters_rbManual_Text
        gbCompanyDetails.Text = frmSistemParameters_gbCompanyDetails_Text
        chbShowInReports.Text = frmSistemParameters_chbShowInReports_Text
        tabBiometry.Text = frmSistemParameters_tabBiometry_Text
        chbFOC_Mode.Text = frmSistemParameters_chbFOC_Mode_Text
        lblFOCInfo.Text = frmSistemParameters_lblFOCInfo_Text
        btnDeleteAllFingers.Text = frmSistemParameters_btnDeleteAllFingers_Text
        tabUSBDesktopReaders.Text = frmSistemParameters_tabUSBDesktopReaders_Text
        lblCardType.Text = frmSistemParameters_gbCardType_Text
        lblConversion7to4.Text = ConvertMifare7to4
        lblInfoCardType.Text = frmSistemParameters_lblInfoCardType_Text()

        tabEvacuation.Text = EvacuationReport
        checkIncludeExpiredUsers.Text = IncludeExpiredUsers

        TabCardEncryption.Text = DesfireCustomEncoding
        lblEncryptionParametersTitle.Text = EncryptionParametersTitle
        lblApplicationKey.Text = ApplicationKey
        lblApplicationID.Text = ApplicationID
        lblFileID.Text = FileID
        lblKeyNumber.Text = KeyNumber
        lblOffser.Text = Offset
        lblLength.Text = IDLength
        lblDataEncryption.Text = DataEncryption
        lblKeyType.Text = KeyType

        ' File IDs 0 to 31 are offered. Index 1 selects the value 1 as the default until Load
        ' applies the stored CustomEncryption values.
        For c As Integer = 0 To 31
            comboFileID.Items.Add(c)
        Next
        comboFileID.SelectedIndex = 1
        ComboKeyNumber.SelectedIndex = 0
        ComboEncryptionLength.SelectedIndex = 3

        ' Bound here in the constructor so that Load, which runs later, can select the stored
        ' entries through SelectedValue.
        ComboDataEncryption.DataSource = New BindingSource(modCustomEncryption.DataEncryptions, Nothing)
        ComboKeyType.DataSource = New BindingSource(modCustomEncryption.EncryptionKeyTypes, Nothing)

        btnUpdatePROXUSBXS.Text = UpdatePROXUSBXS
        btnSave.Text = frmSistemParameters_btnSave_Text

    End Sub

    ''' <summary>
    ''' Shared by two handlers: the KeyPress handler stores a character code here, and Save
    ''' overwrites it with the pulling cycle before it is checked and sent.
    ''' </summary>
    Dim X As Integer


    ''' <summary>
    ''' With On Error Resume Next, a failing statement is skipped and the rest still runs. A
    ''' parameter row missing from a First() lookup therefore leaves that control at its designer
    ''' value instead of stopping the load.
    ''' </summary>
    Private Sub frmSistem_Parameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const blnDefault_CommAutoStartup As Boolean = True
        On Error Resume Next
        cboxKey_Lenght.Text = gdtSistem.Select("Parameter = 'KeyLenght'").First.Item("Value1").ToString
        ' Must come after the key length is filled in, because setting that text can raise
        ' SelectedIndexChanged and set the flag even though the user changed nothing.
        blnEWSUpdateNeeded = False

        cboxWebAccess.Checked = CBool(gdtSistem.Select("Parameter = 'WebAccessForUsers'").First.Item("Value1"))
        chkNetworkDefault.Checked = CBool(gdtSistem.Select("Parameter = 'DefaultNetworkOnly'").First.Item("Value1"))
        checkIncludeExpiredUsers.Checked = CBool(gdtSistem.Select("Parameter = 'FireRepExpUsers'").First.Item("Value1"))

        Dim drAppsetting = gdtSistem.Select("Parameter = 'PullingCycle'").FirstOrDefault

        If Not IsNothing(drAppsetting) Then
            txtPullingCycle.Text = drAppsetting.Item("Value1").ToString

        End If
        drAppsetting = gdtSistem.Select("Parameter = 'CommAutoStartup'").FirstOrDefault

        If Not IsNothing(drAppsetting) Then
            ' A stored True matches the constant and selects Automatic; False selects Manual. A
            ' missing row leaves both radio buttons as designed.
            Select Case CBool(drAppsetting.Item("Value1"))
                Case blnDefault_CommAutoStartup
                    rbAutomatic.Checked = True
                Case Else
                    rbManual.Checked = True
            End Select

        End If

        drAppsetting = gdtSistem.Select("Parameter = 'CompanyDetails'").FirstOrDefault

        If Not IsNothing(drAppsetting) Then
            ' The three company lines are stored as one vbNewLine-joined string, the same format
            ' Save builds. Example: "A" & vbNewLine & "B" splits into 2 parts, so D1 = "A", D2 =
            ' "B", and D3 keeps its current text. Four or more parts clear all three boxes.
            Dim lisDetail() As String = Split(drAppsetting.Item("Value1").ToString, vbNewLine, , vbBinaryCompare)
            Select Case lisDetail.Length
                Case 3
                    txtCompanyD1.Text = lisDetail(0)
                    txtCompanyD2.Text = lisDetail(1)
                    txtCompanyD3.Text = lisDetail(2)
                Case 2
                    txtCompanyD1.Text = lisDetail(0)
                    txtCompanyD2.Text = lisDetail(1)
                Case 1
                    txtCompanyD1.Text = lisDetail(0)
                Case Else
                    txtCompanyD1.Text = ""
                    txtCompanyD2.Text = ""
                    txtCompanyD3.Text = ""
            End Select

        End If

        drAppsetting = gdtSistem.Select("Parameter = 'ShowCDInReports'").FirstOrDefault()

        If Not IsNothing(drAppsetting) Then
            chbShowInReports.Checked = CBool(drAppsetting.Item("Value1"))

        End If

        chbFOC_Mode.Checked = gblnFOC_Mode
        ' The Biometry tab stays only when gintLogin is 1; for any other value it is removed from
        ' the tab control.
        If gintLogin <> 1 Then
            tabSystemParameters.TabPages.Remove(tabBiometry)
        End If

        'USE_USERS_SHADOW
        drAppsetting = gdtSistem.Select("Parameter = 'Use_UsersShadow'").FirstOrDefault

        ' A Demo license always forces the shadow-table option off and locks it. Otherwise the
        ' stored value is used (False when the row is missing), and the box can be edited only
        ' when gstrDBType is "SQL".
        If MELNEZOLicense = LicenseTypes.Demo Then
            chbUsersShadowTable.Enabled = False
            chbUsersShadowTable.Checked = False
        Else
            If Not IsNothing(drAppsetting) Then
                chbUsersShadowTable.Checked = CBool(drAppsetting.Item("Value1"))
            Else
                chbUsersShadowTable.Checked = False
            End If

            chbUsersShadowTable.Enabled = gstrDBType = "SQL"
        End If

        '------------------------


        ComboCardType.DataSource = New BindingSource(modConstants.CardTypesKV, Nothing)
        ComboCardType.SelectedIndex = 0


        Dim drfindreader = gdtSistem.Select("Parameter = 'CardType'").FirstOrDefault
        If drfindreader IsNot Nothing Then
            ComboCardType.SelectedValue = CByte(drfindreader("Value1"))
        End If


        ' The stored card type is matched as a Byte against the bound CardTypesKV values; with no
        ' row, the first entry stays selected.
        Dim dr = gdtSistem.Select("Parameter = 'CardType'").FirstOrDefault
        If dr Is Nothing Then
            ComboCardType.SelectedIndex = 0
        Else
            ComboCardType.SelectedValue = CByte(dr("Value1"))
        End If

        ' When no 'MifareConversion' row exists, the 7-to-4 byte conversion defaults to on.
        drAppsetting = gdtSistem.Select("Parameter = 'MifareConversion'").FirstOrDefault
        If Not IsNothing(drAppsetting) Then
            chkConvert7Bytes.Checked = CBool(drAppsetting("Value1"))
        Else
            chkConvert7Bytes.Checked = True
        End If

        ' Setting the combo Text, not the index, selects the item whose text matches the stored
        ' number, such as a FileID of 5 in the 0 to 31 list.
        With CustomEncryption
            txtApplicationKey.Text = .AppKey
            txtApplicationID.Text = .AppID
            comboFileID.Text = .FileID.ToString
            ComboKeyNumber.Text = .KeyNumber.ToString
            txtEncryptionOffset.Text = .Offset.ToString
            ComboEncryptionLength.Text = .Length.ToString
            ComboDataEncryption.SelectedValue = .DataEncryption
            ComboKeyType.SelectedValue = .KeyType

        End With
    End Sub

    ''' <summary>
    ''' Toggles masking of the application key; the button shows the Hide image while the key is
    ''' readable and the Show image while it is masked.
    ''' </summary>
    Private Sub btnHideKey_Click(sender As Object, e As EventArgs) Handles btnHideKey.Click
        If txtApplicationKey.PasswordChar = "*" Then
            txtApplicationKey.PasswordChar = ""
            btnHideKey.BackgroundImage = My.Resources.Hide
        Else
            txtApplicationKey.PasswordChar = "*"
            btnHideKey.BackgroundImage = My.Resources.Show
        End If
    End Sub

    Private Sub btnHideAID_Click(sender As Object, e As EventArgs) Handles btnHideAID.Click
        If txtApplicationID.PasswordChar = "*" Then
            txtApplicationID.PasswordChar = ""
            btnHideAID.BackgroundImage = My.Resources.Hide
        Else
            txtApplicationID.PasswordChar = "*"
            btnHideAID.BackgroundImage = My.Resources.Show
        End If
    End Sub

    ''' <summary>
    ''' Any exception is logged to the event table, and the form stays open with nothing after the
    ''' failing step sent.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intKey_Lenght As Integer
        Dim FOC_deactive_Readers As String

        Dim str As String
        Dim bytes() As Byte

        Try


            ' An empty or zero pulling cycle focuses the box and cancels the save. The KeyPress
            ' filter keeps the text to digits, so the conversion into X normally works.
            If txtPullingCycle.TextLength = 0 Then
                Me.ActiveControl = txtPullingCycle
                Exit Sub
            Else
                X = txtPullingCycle.Text
                If X = 0 Then
                    txtPullingCycle.Clear()
                    Me.ActiveControl = txtPullingCycle
                    Exit Sub
                End If
            End If

            ' Runs before anything is sent, so an invalid encryption setting blocks the whole
            ' save. It may also left-pad the application ID that is saved later.
            If Not CheckEncryptionEntries() Then
                Exit Sub
            End If


            ' FOC mode cannot be saved while any reader in gdtReaders has a Type for which
            ' fnIsBiometryNOT_FOC returns True. Those readers' names are listed one per line in
            ' the notice, and the save stops.
            If chbFOC_Mode.Checked = True Then
                FOC_deactive_Readers = ""
                For Each oReaders As DataRow In gdtReaders.Rows
                    If fnIsBiometryNOT_FOC(oReaders.Item("Type")) = True Then
                        FOC_deactive_Readers = FOC_deactive_Readers & vbCrLf & oReaders.Item("Name").ToString

                    End If
                Next
                If FOC_deactive_Readers <> "" Then
                    Dim msg = New frmNotification(NotificationType.question, FOC_MODE_message1 & vbNewLine & FOC_deactive_Readers, NotificationDialogType.OK, False, Nothing)
                    msg.Show(Me)

                    Exit Sub
                End If

            End If


            ' Message layout: two header bytes; key length as 4 BitConverter bytes; web-access and
            ' network-default flags, one byte each; pulling cycle as 4 bytes; auto-startup and
            ' show-in-reports flags; company text as a 4-byte length followed by its UTF-8 bytes;
            ' FOC and shadow-table flags; card type as 4 bytes; the 7-byte conversion flag; and
            ' the include-expired-users flag. The server reads fields by position, so the order
            ' must not change.
            intKey_Lenght = cboxKey_Lenght.Text
            glistMessageForServer.Clear()
            glistMessageForServer.Add(&HDD)
            glistMessageForServer.Add(&H29)
            glistMessageForServer.AddRange(BitConverter.GetBytes(intKey_Lenght))
            glistMessageForServer.Add(CType(cboxWebAccess.Checked, Byte))
            glistMessageForServer.Add(CType(chkNetworkDefault.Checked, Byte))

            glistMessageForServer.AddRange(BitConverter.GetBytes(X))

            glistMessageForServer.Add(CType(rbAutomatic.Checked, Byte))
            glistMessageForServer.Add(CType(chbShowInReports.Checked, Byte))
            ' Example: "A", "B" and an empty third line give "A" & vbCrLf & "B" & vbCrLf, which is
            ' 6 UTF-8 bytes, so the length field is 6 and Load splits it back into 3 parts.
            str = txtCompanyD1.Text + vbNewLine + txtCompanyD2.Text + vbNewLine + txtCompanyD3.Text
            bytes = System.Text.Encoding.UTF8.GetBytes(str)

            glistMessageForServer.AddRange(BitConverter.GetBytes(bytes.Length))
            glistMessageForServer.AddRange(bytes)
            glistMessageForServer.Add(CType(chbFOC_Mode.Checked, Byte))
            glistMessageForServer.Add(CType(chbUsersShadowTable.Checked, Byte))
            'Add CardType ValueBytes
            glistMessageForServer.AddRange(BitConverter.GetBytes(CType(ComboCardType.SelectedValue, Integer)))
            glistMessageForServer.Add(CType(chkConvert7Bytes.Checked, Byte))

            glistMessageForServer.Add(CType(checkIncludeExpiredUsers.Checked, Byte))

            ' If the main message fails, the method returns before the encryption parameters are
            ' sent. SaveEncryptionParameters reuses glistMessageForServer, so it has to run after
            ' this send.
            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim msg = New frmNotification(NotificationType.error, ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                msg.Show()
                Exit Sub
            End If
            SaveEncryptionParameters()
            ' Only when the key length was changed after Load, a further two-byte command is sent.
            ' Its result is not checked, and the form closes in both branches.
            If blnEWSUpdateNeeded Then
                'schow to all : RESET EWS System No.45
                glistMessageForServer.Clear()
                glistMessageForServer.Add(2)
                glistMessageForServer.Add(10)
                frmKomunikacija.fnSendCommandToServer()
                Me.Close()
            Else
                Me.Close()
            End If

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

    Private Sub cboxKey_Lenght_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxKey_Lenght.SelectedIndexChanged
        blnEWSUpdateNeeded = True
    End Sub

    Private Sub txtPullPeriod_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPullingCycle.KeyPress
        ' Setting e.Handled to True throws the key away, so only the digit codes 48 to 57 and 8
        ' reach the text box.
        X = AscW(e.KeyChar)
        ' characters 0 - 9 and BackBrowse
        e.Handled = Not ((X > 47 And X < 58) Or X = 8)

    End Sub

    Private Sub btnDeleteAllFingers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAllFingers.Click
        Dim intCounter As Integer
        ' Errors skip the failing statement instead of ending the handler, so the button is still
        ' re-enabled at the end.
        On Error Resume Next

        btnDeleteAllFingers.Enabled = False

        ' Two separate confirmations are needed. Both must be answered Yes before the start
        ' command is sent.
        Dim msg = New frmNotification(NotificationType.error, DeleteAllFingers, NotificationDialogType.Yes_No_Cancel, False, Nothing)
        If msg.ShowDialog() = DialogResult.Yes Then
            Dim msg2 = New frmNotification(NotificationType.question, q101, NotificationDialogType.Yes_No, False, Nothing)
            If msg2.ShowDialog() = DialogResult.Yes Then
                glistMessageForServer.Clear()
                glistMessageForServer.Add(&H73)
                glistMessageForServer.Add(&H59)
                If frmKomunikacija.fnSendCommandToServer Then

                    ' The progress maximum is the total user count, because the bar moves on for
                    ' every row, including rows with no fingers to clear.
                    pbDeleteAllFingers.Maximum = gdtUsers.Rows.Count
                    pbDeleteAllFingers.Value = 0
                    pbDeleteAllFingers.Visible = True
                    lblPercent.Text = pbDeleteAllFingers.Value.ToString & "/" & pbDeleteAllFingers.Maximum
                    lblPercent.Visible = True

                    Dim doRow, intIDUs As Integer
                    Dim blnChangeUserRecord As Boolean
                    Dim lngSekunda As Long
                    Dim bytDATAROW() As Byte
                    Dim DR1, DR2 As DataRow
                    Dim dtpCurrentTime As DateTime

                    ' DR1 is a detached working row. Each user's values are copied into it through
                    ' ItemArray, so clearing fingers never changes the table row DR2 itself.
                    DR1 = gdtUsers.NewRow
                    DR2 = gdtUsers.NewRow

                    ' Goes from the last user row to the first, one record at a time.
                    For doRow = gdtUsers.Rows.Count - 1 To 0 Step -1

                        DR2 = gdtUsers.Rows(doRow)
                        DR1.ItemArray = DR2.ItemArray
                        blnChangeUserRecord = False

                        ' Each of the ten finger slots whose Q value is above 0 gets Q set to 0
                        ' and F set to garrNoFinger. A user with no such slot is skipped and
                        ' nothing is sent for them.
                        For intCounter = 0 To 9
                            If CInt(DR1.Item("Q" + intCounter.ToString)) > 0 Then
                                blnChangeUserRecord = True
                                DR1.Item("Q" + intCounter.ToString) = 0
                                DR1.Item("F" + intCounter.ToString) = garrNoFinger
                            End If
                        Next
                        If blnChangeUserRecord Then
                            If fnHasChangesInDATAROW_PutNULLs(DR2, DR1) Then
                                glistMessageForServer.Clear()
                                glistMessageForServer.Add(&H73)
                                glistMessageForServer.Add(2)
                                bytDATAROW = fnSerializeAndCompressDATAROW(DR1)
                                If Not IsNothing(bytDATAROW) Then
                                    ' The compressed row length is sent as two bytes, low byte
                                    ' first. Example: 300 bytes gives 44 and then 1, because 1 ×
                                    ' 256 + 44 = 300.
                                    glistMessageForServer.Add((bytDATAROW.Count) And 255)
                                    glistMessageForServer.Add((bytDATAROW.Count >> 8) And 255)
                                    glistMessageForServer.AddRange(bytDATAROW)
                                    If frmKomunikacija.fnSendCommandToServer Then


                                        intUserEditedRedBr = 0
                                        intIDUs = DR1.Item("RedBr")
                                        dtpCurrentTime = Now
                                        ' The deadline is 30 × glngSekundaTick ticks from now.
                                        ' DoEvents keeps the UI processing messages, so outside
                                        ' code can set intUserEditedRedBr while this loop waits.
                                        lngSekunda = dtpCurrentTime.Ticks + (30 * glngSekundaTick)
                                        Do
                                            My.Application.DoEvents()
                                            If intIDUs = intUserEditedRedBr Then
                                                Exit Do
                                            End If
                                            dtpCurrentTime = Now
                                        Loop Until dtpCurrentTime.Ticks > lngSekunda
                                        ' No confirmation for this user within the wait ends the
                                        ' whole run and hides the progress bar. Users not yet
                                        ' handled keep their fingers.
                                        If intIDUs <> intUserEditedRedBr Then
                                            pbDeleteAllFingers.Value = 0
                                            pbDeleteAllFingers.Visible = False
                                            Exit For

                                        End If
                                    Else
                                        Dim msgDisconnected = New frmNotification(NotificationType.error, ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                                        msgDisconnected.Show(Me)

                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                        pbDeleteAllFingers.Value += 1
                        lblPercent.Text = pbDeleteAllFingers.Value & "/" & pbDeleteAllFingers.Maximum
                    Next
                Else
                    Dim msgDisconnected = New frmNotification(NotificationType.error, ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    msgDisconnected.Show(Me)

                End If

            End If
        End If
        btnDeleteAllFingers.Enabled = True

    End Sub

    Private Sub rbMIFARE_CheckedChanged(sender As Object, e As EventArgs) Handles ComboCardType.SelectedIndexChanged
        ' The 7-to-4 byte conversion option can be used only when the selected card type is
        ' MIFARE.
        chkConvert7Bytes.Enabled = CType(ComboCardType.SelectedValue, Byte) = DesktopReader.ConstantsUSB.CardTypes.MIFARE
    End Sub

    Private Sub btnUpdatePROXUSBXS_Click(sender As Object, e As EventArgs) Handles btnUpdatePROXUSBXS.Click

        Dim PROXUSBXSPort As String

        Try
            ' Validation also catches conversion errors, such as a non-hex application ID, and
            ' shows them before the button is disabled.
            If Not CheckEncryptionEntries() Then
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox($"{ex.Message}")
            Exit Sub
        End Try

        btnUpdatePROXUSBXS.Enabled = False

        Try
            ' An empty port string means no reader was found. The thrown message is shown by the
            ' Catch below, and the button is then re-enabled.
            PROXUSBXSPort = modPROX_USB_XS.GetPROX_USB_XS_COMPORT

            If PROXUSBXSPort = "" Then Throw New Exception(DesktopReaderNotFound)

            ' The 32-byte block holds the key in bytes 0 to 15 (32 hex characters), the
            ' application ID in bytes 16 to 18 (6 hex characters after padding), then file ID, key
            ' number, an unused zero, offset, length, data encryption and key type in bytes 19 to
            ' 25. Bytes 26 to 31 stay zero.
            Dim config(31) As Byte

            'Master key
            Buffer.BlockCopy(HexStringToByteArray(txtApplicationKey.Text), 0, config, 0, 16)
            'Application ID
            Buffer.BlockCopy(HexStringToByteArray(txtApplicationID.Text), 0, config, 16, 3)
            config(19) = comboFileID.Text
            config(20) = ComboKeyNumber.Text
            config(21) = 0 'not used
            config(22) = txtEncryptionOffset.Text
            config(23) = ComboEncryptionLength.Text
            config(24) = ComboDataEncryption.SelectedValue
            config(25) = ComboKeyType.SelectedValue

            ' After block 6 is written, a GET_CARD_ID exchange checks the result. No reply shows
            ' NoResponse, a nonzero first byte is shown by its ReaderErrorCodesUSB name, and 0
            ' means the reader is configured.
            If modPROX_USB_XS.ConfigureReaderBlock(6, config, PROXUSBXSPort) Then

                Dim result As Byte() = modPROX_USB_XS.ExchangeMessage(modPROX_USB_XS.ReaderCommands.GET_CARD_ID, {}, PROXUSBXSPort)
                If result Is Nothing Then
                    MsgBox(NoResponse)
                ElseIf result(0) <> 0 Then
                    MsgBox(System.Enum.GetName(GetType(ReaderErrorCodesUSB), result(0)))
                Else
                    MsgBox(ReaderIsConfigured)
                End If
            End If
        Catch ex As Exception
            MsgBox($"{ex.Message}")
        End Try


        btnUpdatePROXUSBXS.Enabled = True
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the systemparameters.html topic in gstrHelpFile. Any failure is shown as a
            ' non-blocking notification.
            System.Windows.Forms.Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "systemparameters.html")
        Catch ex As Exception
            Dim msg As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            msg.Show(Me)
        End Try

    End Sub

    ''' <summary>
    ''' Joins the eight encryption fields with "|" and compares the result to the stored
    ''' 'DesfireEncryption' Value1. A message is sent only when they differ, as a two-byte header, a
    ''' 4-byte length and the UTF-8 text. An informational event is logged only after a successful
    ''' send.
    ''' </summary>
    Private Sub SaveEncryptionParameters()
        ' First() throws if no 'DesfireEncryption' row exists. Save's Catch then logs it, after
        ' the main settings have already been sent.
        Dim existingStoredData As String = gdtSistem.Select("Parameter = 'DesfireEncryption'").First().Item("Value1").ToString()
        Dim newStoredData As String = $"{txtApplicationKey.Text}|{txtApplicationID.Text}|{comboFileID.Text}|{ComboKeyNumber.Text}|{txtEncryptionOffset.Text}|{ComboEncryptionLength.Text}|{ComboDataEncryption.SelectedValue}|{ComboKeyType.SelectedValue}"

        If existingStoredData <> newStoredData Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(&HDD)
            glistMessageForServer.Add(&H91)
            Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(newStoredData)
            glistMessageForServer.AddRange(BitConverter.GetBytes(data.Length))
            glistMessageForServer.AddRange(data)

            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim msg = New frmNotification(NotificationType.error, ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                msg.Show()
                Exit Sub
            End If

            subAddEventToTable(Now, "", EncryptionSaved, 0, "", "", LogType.Information_Not_Important, -16777216, "", 0, Nothing, 0)
        End If


    End Sub

    ''' <summary>
    ''' Returns False after warning the user and focusing the field at fault. On success it may also
    ''' change the application ID text by padding it.
    ''' </summary>
    Private Function CheckEncryptionEntries() As Boolean
        ' The master key must be exactly 32 characters, the hex form of the 16 bytes copied into
        ' the reader block. This check tests only the length.
        If txtApplicationKey.TextLength <> 32 Then
            MessageBox.Show(MasterKeyLenghtError, EncryptionParametersTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.ActiveControl = txtApplicationKey
            Return False
        End If

        If txtApplicationID.TextLength = 0 Then
            MessageBox.Show(EnterApplicationID, EncryptionParametersTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.ActiveControl = txtApplicationID
            Return False
        End If

        ' The ID is read as hex. Example: "1A" gives 26, which passes, while "000" gives 0 and is
        ' rejected. Text that is not hex throws, and the caller's Catch handles it.
        If Convert.ToInt32(txtApplicationID.Text, 16) = 0 Then
            MessageBox.Show(AppIDCannotZero, EncryptionParametersTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.ActiveControl = txtApplicationID
            Return False
        End If

        ' Left-pads with zeros to 6 characters. Example: "1A" becomes "00001A", so
        ' HexStringToByteArray yields the 3 ID bytes.
        If txtApplicationID.TextLength < 6 Then
            txtApplicationID.Text = txtApplicationID.Text.PadLeft(6, "0")
        End If

        ' The offset must be present and no more than 252; the KeyPress-free text is converted
        ' with CInt, so non-numeric input throws to the caller.
        If txtEncryptionOffset.TextLength = 0 OrElse CInt(txtEncryptionOffset.Text) > 252 Then
            MessageBox.Show(EnterOffset, EncryptionParametersTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.ActiveControl = txtEncryptionOffset
            Return False
        End If

        Return True

    End Function
End Class
