' Provides the scenario editor form: the constructor sets the captions from resources and fills
' every combo and checked list from the global data tables, using each row's RedBr as the item
' key. The AddNew flag selects between editing the selected scenario and adding one. New, Open as
' new, Save and Cancel switch it and enable or disable buttons and the scenario list to match.
' Save checks the mail addresses, fnCheckRunExe, fnCheckName and the trigger event, in that order,
' before calling subAddEditScenario. Delete writes a command into the shared glistMessageForServer
' byte list and sends it with frmKomunikacija.fnSendCommandToServer. Choosing a trigger event
' shows or hides the device lists by matching each list's Tag bits against the event's device
' mask.
Imports System.IO

Partial Public Class frmScenarios
    Inherits System.Windows.Forms.Form

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' InitializeComponent must run first, because every control set below is created there.
        subListBoxesWindowText(Me)

        Text = My.Resources.Scenarios
        lblScenarios.Text = My.Resources.Scenarios
        lblScenarioName.Text = My.Resources.ScenarioName
        lblTriggerEvent.Text = My.Resources.TriggerEvent
        lblTriggerDevice.Text = My.Resources.TriggerSource
        lblTriggerUsers.Text = My.Resources.SelectUsersTrigger
        lblOperatorsAllowed.Text = My.Resources.OperatorsForManualScenario
        lblActions.Text = My.Resources.SelectActions
        lblSelectOutputs.Text = My.Resources.SelectOutputsForScenario
        lblSelectOutputAction.Text = My.Resources.SelectActions
        lblSelectDoors.Text = My.Resources.SelectDoorsForScenario
        lblSelectDoorsAction.Text = My.Resources.SelectActions
        lblMailHelp.Text = My.Resources.MailToMany
        lblSoundOperators.Text = My.Resources.SoundOperators
        lblMessageText.Text = My.Resources.MessageText
        lblExeArguments.Text = My.Resources.ExeArguments
        '
        checkEnable.Text = My.Resources.frmMain_tsmiEnableGAPB_Text
        checkAllUsersTrigger.Text = My.Resources.AllUsers
        checkSendMail.Text = My.Resources.SendMailTo
        checkSendMailToUser.Text = My.Resources.SendMailToUserFromEvent
        checkRunExeFile.Text = My.Resources.StartExe
        checkPlaySound.Text = My.Resources.PlaySound
        checkPlayAtServer.Text = My.Resources.PlayAtServer
        checkMessageToAllOperators.Text = My.Resources.SendToAll
        checkSendOperatorMessage.Text = My.Resources.SendMessageToOperators
        checkAllUsersMessage.Text = My.Resources.SendToAll
        checkShowPopupMessage.Text = My.Resources.ShowPopupMessage
        checkMessageAutoClose.Text = My.Resources.AutoCloseMessagebox
        '
        btnSetAllUsers.Text = My.Resources.frmSystemReports_btnSelectAll_Text
        btnSetAllDevices.Text = My.Resources.frmSystemReports_btnSelectAll_Text
        btnClearDevices.Text = My.Resources.frmUsersFilter_btnClear_Text
        btnClearUsers.Text = My.Resources.frmUsersFilter_btnClear_Text
        btnSetAllTrigerOperators.Text = My.Resources.frmSystemReports_btnSelectAll_Text
        btnClearAllTrigerOperators.Text = My.Resources.frmUsersFilter_btnClear_Text
        btnOpenAsNew.Text = My.Resources.OpenAsNew
        btnNew.Text = My.Resources.New1
        btnCancel.Text = My.Resources.frmUsers_btnCancel_Text
        btnSave.Text = My.Resources.Save
        btnDelete.Text = My.Resources.strDelete
        btnClearOutputs.Text = My.Resources.frmUsersFilter_btnClear_Text
        btnTestOutputs.Text = My.Resources.TestOutputs
        btnSetAllDoors.Text = My.Resources.frmSystemReports_btnSelectAll_Text
        btnClearDoors.Text = My.Resources.frmUsersFilter_btnClear_Text
        btnTestDoors.Text = My.Resources.TestDoors
        btnMailServerSettings.Text = My.Resources.frmMailSettings_gbMailSettings_Text
        btnTestMail.Text = My.Resources.frmMain_tsmiTestTasks_Text
        btnBrowseExeFile.Text = My.Resources.frmFirmwareUpdate_btnBrowse_Text
        btnTestExe.Text = My.Resources.TestExe
        btnTestSound.Text = My.Resources.PlaySound
        btnTestSoundAction.Text = My.Resources.TestPlaySound
        btnClearOperatorsSound.Text = My.Resources.frmUsersFilter_btnClear_Text
        btnClearUsersMessage.Text = My.Resources.frmUsersFilter_btnClear_Text
        btnTestMessage.Text = My.Resources.TestMessage
        '
        tabOutputs.Text = My.Resources.Outputs
        tabDoors.Text = My.Resources.frmReportAccess_rb2_Text
        tabSendMail.Text = My.Resources.SendMail
        tabPlaySound.Text = My.Resources.PlaySound
        tabSendMessageToOperators.Text = My.Resources.Message
        tabRunExe.Text = My.Resources.StartExe

        rbOutputActionNothing.Text = My.Resources.DoNothing
        rbOutputActivateToggle.Text = My.Resources.OutputActivateToggleAction
        rbOutputOFF.Text = My.Resources.OutputOFFAction
        rbOutputON.Text = My.Resources.OutputONAction

        rbDoorActionNothing.Text = My.Resources.DoNothing
        rbDoorActionRelease.Text = My.Resources.frmMain_tsmiDoorItemOpen_Text
        rbDoorActionEnable.Text = My.Resources.frmMain_tsmiDoorItemUnlock_Text
        rbDoorActionDisable.Text = My.Resources.frmMain_tsmiDoorItemLock_Text

        rbSoundContinious.Text = My.Resources.PlayContinious
        rbSoundOnce.Text = My.Resources.Play
        rbSoundStop.Text = My.Resources.StopPlaying

        ' All device lists fill the same panel, so they overlap; comboEvent_SelectedIndexChanged
        ' shows only those that match the chosen event.
        clbPortals.Dock = DockStyle.Fill
        clbControlers.Dock = DockStyle.Fill
        clbDoors.Dock = DockStyle.Fill
        clbReaders.Dock = DockStyle.Fill
        clbInputs.Dock = DockStyle.Fill
        clbOutputs.Dock = DockStyle.Fill

        btnBrowseExeFile.Enabled = (gstrServerIPAddress = "127.0.0.1")
        ' Open the file dialog at the system drive root, for example "C:\".
        ' (Mono gives no system directory: the dialog then opens where it would.)
        If Environment.SystemDirectory <> "" Then ofdExeFile.InitialDirectory = Path.GetPathRoot(Environment.SystemDirectory)

        'sounds
        Dim dirSounds As New DirectoryInfo(My.Application.Info.DirectoryPath & "\Sounds")
        ' The Sounds folder must exist beside the application, because GetFiles throws if it does
        ' not, and that stops the constructor.
        For Each fileSound As FileInfo In dirSounds.GetFiles()
            comboSound.Items.Add(fileSound)
        Next
        ' The second file is the default sound. For example, with files a.wav and b.wav, b.wav is
        ' selected, and with a single file nothing is selected.
        If comboSound.Items.Count > 1 Then comboSound.SelectedIndex = 1

        ' With no scenarios there is nothing to save over or delete, so both buttons start
        ' disabled.
        btnSave.Enabled = (gdtScenarios.Rows.Count > 0)
        btnDelete.Enabled = (gdtScenarios.Rows.Count > 0)

        'trigger events
        For Each intEvent As Integer In [Enum].GetValues(GetType(modConstants.ActionHardwareEvents))
            ' Each enum value is looked up by primary key in gdtEvents, so every value needs a row
            ' there. If a value has none, Find returns Nothing and indexing it throws.
            comboEvent.Items.Add(New modControls.CheckListItem With {.Name = gdtEvents.Rows.Find(intEvent)("Description").ToString, .RedBr = intEvent})
        Next

        'trigger devices
        For Each row As DataRow In gdtPortals.Rows
            clbPortals.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
        Next

        For Each row As DataRow In gdtControlers.Rows
            clbControlers.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
        Next

        ' Only readers whose RedBr is greater than 2 are offered as trigger devices.
        For Each row As DataRow In gdtReaders.Select("RedBr > 2")
            clbReaders.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
        Next

        For Each row As DataRow In gdtDoors.Rows
            clbDoors.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
            ' Each door goes into both the trigger list and the action list under the same RedBr,
            ' so a door is identified the same way in both roles.
            clbDoorsDoAction.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
        Next

        For Each row As DataRow In gdtFI.Rows
            clbInputs.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
        Next

        For Each row As DataRow In gdtFO.Rows
            clbOutputs.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
            clbOutputsDoAction.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
        Next

        'trigger users
        For Each row As DataRow In gdtUsers.Select("FCard = 0 OR FCard = 86")
            ' Only users whose FCard is 0 or 86 are listed, and each is added explicitly
            ' unchecked.
            clbUsers.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))}, False)
        Next

        'operators
        For Each row As DataRow In gdtOperators.Rows
            clbOperatorsAllowed.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
            clbSoundOperators.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
            clbOperatorsForMessage.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
        Next

        'scenarios
        For Each row As DataRow In gdtScenarios.Rows
            listScenarios.Items.Add(New modControls.CheckListItem With {.Name = row("Name").ToString, .RedBr = CInt(row("RedBr"))})
        Next

    End Sub

    ''' <summary>
    ''' Open as new keeps every field of the loaded scenario and clears only the name, so saving
    ''' stores a copy as a new scenario. Unlike New, it resets nothing else.
    ''' </summary>
    Private Sub btnOpenAsNew_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenAsNew.Click

        If IsNothing(listScenarios.SelectedItem) Then
            MsgBox(My.Resources.NoScenarioSelected)
            Exit Sub
        End If

        ' With AddNew set, Save takes the add path and passes RedBr 0 instead of the selected
        ' item's key.
        AddNew = True
        btnOpenAsNew.Enabled = False
        btnNew.Enabled = False
        btnCancel.Enabled = True
        btnDelete.Enabled = False
        btnSave.Enabled = True
        ' The scenario list is locked so the selection cannot change while a new scenario is being
        ' entered. Save after a successful add, or Cancel, unlocks it.
        listScenarios.Enabled = False

        txtName.Clear()
        Me.ActiveControl = txtName

        tabActions.SelectedTab = tabOutputs

    End Sub

    ''' <summary>
    ''' New enters add mode like Open as new, but it also resets every trigger and action field to
    ''' its default.
    ''' </summary>
    Private Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click

        AddNew = True
        btnOpenAsNew.Enabled = False
        btnNew.Enabled = False
        btnCancel.Enabled = True
        btnDelete.Enabled = False
        btnSave.Enabled = True
        listScenarios.Enabled = False

        txtName.Clear()

        tabActions.SelectedTab = tabOutputs
        checkEnable.Checked = True

        ' The event with value 134 is preselected. Setting SelectedItem raises
        ' comboEvent_SelectedIndexChanged, which updates which device lists are visible before
        ' they are cleared below, so the clear acts on the lists for that event. If no item has
        ' 134, the previous event stays selected.
        For Each item As modControls.CheckListItem In comboEvent.Items
            If item.RedBr = 134 Then
                comboEvent.SelectedItem = item
                Exit For
            End If
        Next

        'triger devices
        btnClearDevices_Click(Nothing, Nothing)

        'trigger users
        checkAllUsersTrigger.Checked = False
        ' The click handlers are called directly with Nothing arguments, because none of them
        ' reads sender or e.
        btnClearUsers_Click(Nothing, Nothing)

        btnClearAllTrigerOperators_Click(Nothing, Nothing)

        'outputs
        btnClearOutputs_Click(Nothing, Nothing)
        ' Clearing the output and door lists only unchecks items; the radio buttons also set their
        ' actions back to do nothing.
        rbOutputActionNothing.Checked = True

        btnClearDoors_Click(Nothing, Nothing)
        rbDoorActionNothing.Checked = True

        checkSendMail.Checked = False
        txtMailRecipients.Clear()

        checkRunExeFile.Checked = False
        txtExeFile.Clear()
        txtExeArguments.Clear()

        checkPlaySound.Checked = False
        ' The same default sound as in the constructor: the second file, if there are at least
        ' two.
        If comboSound.Items.Count > 1 Then comboSound.SelectedIndex = 1
        checkPlayAtServer.Checked = False
        btnClearOperatorsSound_Click(Nothing, Nothing)
        rbSoundOnce.Checked = True

        checkSendOperatorMessage.Checked = False
        checkMessageAutoClose.Checked = False
        checkShowPopupMessage.Checked = False
        btnClearUsersMessage_Click(Nothing, Nothing)
        txtMessage.Clear()
        ' Black on white is the default message colour; lblTextColor and lblBackColor change it
        ' through the colour dialog.
        txtMessage.ForeColor = Color.Black
        txtMessage.BackColor = Color.White

        Me.ActiveControl = txtName

    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click

        txtMailRecipients.Text = Replace(txtMailRecipients.Text, " ", "")
        txtMailRecipients.Text = Replace(txtMailRecipients.Text, ";", ",")

        ' Addresses are validated only when sending mail is checked. On failure the mail tab is
        ' shown with the cursor in the recipients box, and nothing is saved.
        If checkSendMail.Checked AndAlso Not fnCheckMailAddresses(txtMailRecipients.Text) Then
            tabActions.SelectedTab = tabSendMail
            Me.ActiveControl = txtMailRecipients

            Exit Sub

        End If

        ' Nothing is saved unless fnCheckRunExe returns True, whether editing or adding.
        If fnCheckRunExe() Then

            ' When editing, the selected item's RedBr identifies the scenario. fnCheckName and
            ' subAddEditScenario receive that key, and they receive 0 when adding.
            If Not AddNew Then
                'edit
                If IsNothing(listScenarios.SelectedItem) Then
                    Dim frm As New frmNotification(NotificationType.error, My.Resources.frmScenarios_SelectScenario, NotificationDialogType.OK, False, Nothing)
                    frm.Show()
                    Exit Sub
                End If

                Dim intRedBr As Integer = CType(listScenarios.SelectedItem, modControls.CheckListItem).RedBr

                If fnCheckName(intRedBr) Then
                    subAddEditScenario(intRedBr)
                End If

            Else

                'add
                If fnCheckName(0) Then

                    ' A new scenario also needs a trigger event. After a successful add, only New,
                    ' the list and Cancel are restored; Open as new and Delete keep their current
                    ' state.
                    If comboEvent.Text <> "" Then
                        subAddEditScenario(0)
                        AddNew = False
                        btnNew.Enabled = True
                        listScenarios.Enabled = True
                        btnCancel.Enabled = False
                    Else
                        Dim frm As New frmNotification(NotificationType.error, My.Resources.frmScenarios_TriggerEvent, NotificationDialogType.OK, False, Nothing)
                        frm.Show()
                    End If
                End If

            End If


        End If

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click

        ' Open as new and Save become available again only if the list has at least one scenario.
        ' The fields are not reloaded, and Delete is left unchanged.
        btnOpenAsNew.Enabled = (listScenarios.Items.Count > 0)
        btnNew.Enabled = True
        btnSave.Enabled = btnOpenAsNew.Enabled
        btnCancel.Enabled = False
        listScenarios.Enabled = True
        AddNew = False

    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click

        ' Nothing happens unless a scenario is selected and its RedBr is still found in
        ' gdtScenarios. The found row is kept in rowScenario.
        If listScenarios.SelectedIndex < 0 Then Exit Sub

        rowScenario = gdtScenarios.Rows.Find(CType(listScenarios.SelectedItem, modControls.CheckListItem).RedBr)
        If rowScenario Is Nothing Then Exit Sub

        ' ShowDialog is modal, so the command is built and sent only after the user answers Yes.
        Dim frm As New frmNotification(NotificationType.question, My.Resources.strDelete & " " & rowScenario("Name").ToString & "?", NotificationDialogType.Yes_No, False)
        If frm.ShowDialog = DialogResult.Yes Then

            ' The list is global, so it is locked while being rebuilt. It is cleared first so it
            ' holds only this message. Layout: Scenario (56), then delete (3), then the scenario RedBr
            ' as 4 bytes from BitConverter, which is little-endian on Windows x86/x64.
            SyncLock glistMessageForServer
                glistMessageForServer.Clear()
                glistMessageForServer.Add(56)
                glistMessageForServer.Add(3)
                ' For example, RedBr 5 gives the bytes 56, 3, 5, 0, 0, 0.
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(rowScenario("RedBr"))))
            End SyncLock

            ' The send uses the shared list filled above. Neither gdtScenarios nor listScenarios
            ' is changed here, and a failed send only shows a non-modal notification.
            If Not frmKomunikacija.fnSendCommandToServer Then
                Dim frm2 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False)
                frm2.Show()
            End If

        End If

    End Sub

    Private Sub comboEvent_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles comboEvent.SelectedIndexChanged

        Try

            ' With no event selected, TryCast gives Nothing and reading RedBr throws. The empty
            ' Catch then leaves all visibility settings as they were.
            Dim intRedBr As Integer = TryCast(comboEvent.SelectedItem, modControls.CheckListItem).RedBr
            Dim intVidDevice As Integer = fnGetEventDevice(intRedBr)

            For Each list As CheckedListBox In panelTrigerDevices.Controls.OfType(Of CheckedListBox)()
                ' Each list's Tag holds a bit mask, and the list is shown when it shares a bit
                ' with the event's device mask. For example, Tag 4 with mask 6 gives 4, so the
                ' list is shown; Tag 1 gives 0, so it is hidden. A Tag of Nothing converts to 0
                ' and is always hidden.
                list.Visible = (CInt(list.Tag) And intVidDevice) > 0
            Next

            ' The same mask test on clbUsers.Tag decides whether users can be chosen as the
            ' trigger for this event.
            tlpTriggerUsers.Enabled = (CInt(clbUsers.Tag) And intVidDevice) > 0

            ' Mailing the user from the event is offered only for events that fnIsEventWithUser
            ' accepts.
            checkSendMailToUser.Enabled = fnIsEventWithUser(intRedBr)

        Catch

        End Try

    End Sub

    Private Sub btnSetAllDevices_Click(sender As System.Object, e As System.EventArgs) Handles btnSetAllDevices.Click

        ' Only the first visible list in the panel's control order is filled. If that list is
        ' empty, the loop stops without touching any other list.
        For Each list As CheckedListBox In panelTrigerDevices.Controls.OfType(Of CheckedListBox)()
            If Not list.Visible Then Continue For

            If list.Items.Count <= 0 Then Exit For

            For i As Integer = 0 To list.Items.Count - 1
                list.SetItemChecked(i, True)
            Next

            Exit For

        Next

    End Sub

    Private Sub btnClearDevices_Click(sender As System.Object, e As System.EventArgs) Handles btnClearDevices.Click

        ' Like Select all, this clears only the first visible list, so btnNew_Click must run it
        ' after the event has set which list is visible.
        For Each list As CheckedListBox In panelTrigerDevices.Controls.OfType(Of CheckedListBox)()
            If Not list.Visible Then Continue For

            If list.Items.Count <= 0 Then Exit For

            For i As Integer = 0 To list.Items.Count - 1
                list.SetItemChecked(i, False)
            Next

            Exit For

        Next

    End Sub

    Private Sub btnSetAllUsers_Click(sender As System.Object, e As System.EventArgs) Handles btnSetAllUsers.Click

        If clbUsers.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbUsers.Items.Count - 1
            clbUsers.SetItemChecked(i, True)
        Next

    End Sub

    Private Sub btnClearUsers_Click(sender As System.Object, e As System.EventArgs) Handles btnClearUsers.Click

        If clbUsers.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbUsers.Items.Count - 1
            clbUsers.SetItemChecked(i, False)
        Next

    End Sub

    Private Sub btnSetAllTrigerOperators_Click(sender As System.Object, e As System.EventArgs) Handles btnSetAllTrigerOperators.Click

        If clbOperatorsAllowed.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbOperatorsAllowed.Items.Count - 1
            clbOperatorsAllowed.SetItemChecked(i, True)
        Next

    End Sub

    Private Sub btnClearAllTrigerOperators_Click(sender As System.Object, e As System.EventArgs) Handles btnClearAllTrigerOperators.Click

        If clbOperatorsAllowed.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbOperatorsAllowed.Items.Count - 1
            clbOperatorsAllowed.SetItemChecked(i, False)
        Next

    End Sub

    Private Sub btnClearOutputs_Click(sender As System.Object, e As System.EventArgs) Handles btnClearOutputs.Click

        If clbOutputsDoAction.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbOutputsDoAction.Items.Count - 1
            clbOutputsDoAction.SetItemChecked(i, False)
        Next

    End Sub

    Private Sub btnSetAllDoors_Click(sender As System.Object, e As System.EventArgs) Handles btnSetAllDoors.Click

        If clbDoorsDoAction.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbDoorsDoAction.Items.Count - 1
            clbDoorsDoAction.SetItemChecked(i, True)
        Next

    End Sub

    Private Sub btnClearDoors_Click(sender As System.Object, e As System.EventArgs) Handles btnClearDoors.Click

        If clbDoorsDoAction.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbDoorsDoAction.Items.Count - 1
            clbDoorsDoAction.SetItemChecked(i, False)
        Next

    End Sub

    ''' <summary>
    ''' When All users is checked, the individual user list and its buttons are disabled. Its check
    ''' marks are kept, not cleared.
    ''' </summary>
    Private Sub checkAllUsersTrigger_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles checkAllUsersTrigger.CheckedChanged

        clbUsers.Enabled = Not checkAllUsersTrigger.Checked
        btnSetAllUsers.Enabled = clbUsers.Enabled
        btnClearUsers.Enabled = clbUsers.Enabled

    End Sub

    Private Sub btnMailServerSettings_Click(sender As System.Object, e As System.EventArgs) Handles btnMailServerSettings.Click

        Dim frm As New frmMailSettings
        ' The mail settings form is shown non-modally with this form as owner, so the scenario
        ' editor stays usable.
        frm.Show(Me)

    End Sub

    Private Sub btnBrowseExeFile_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowseExeFile.Click

        ' The dialog starts at the system drive root set in the constructor. Cancelling leaves the
        ' path unchanged.
        If ofdExeFile.ShowDialog = DialogResult.OK Then
            txtExeFile.Text = ofdExeFile.FileName
        End If

    End Sub

    Private Sub txtExeFile_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtExeFile.TextChanged
        ' Testing needs a non-empty path and a local server, the same condition that enables
        ' Browse.
        btnTestExe.Enabled = (btnBrowseExeFile.Enabled AndAlso txtExeFile.TextLength > 0)
    End Sub

    Private Sub btnTestExe_Click(sender As System.Object, e As System.EventArgs) Handles btnTestExe.Click

        ' Start errors, such as a missing file, are shown to the user in a message box.
        Try

            ' The arguments are passed only when some have been typed; otherwise the file is
            ' started alone.
            If txtExeArguments.TextLength > 0 Then
                System.Diagnostics.Process.Start(txtExeFile.Text, txtExeArguments.Text)
            Else
                System.Diagnostics.Process.Start(txtExeFile.Text)
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub btnTestSound_Click(sender As System.Object, e As System.EventArgs) Handles btnTestSound.Click

        Try

            ' The combo's text is joined to the Sounds folder path and played without waiting. Any
            ' error is swallowed, so a bad file simply makes no sound.
            If comboSound.Text.Length > 0 Then
                My.Computer.Audio.Play(My.Application.Info.DirectoryPath & "\Sounds\" & comboSound.Text, AudioPlayMode.Background)
            End If

        Catch

        End Try


    End Sub

    Private Sub lblTextColor_Click(sender As System.Object, e As System.EventArgs) Handles lblTextColor.Click

        ' One colour dialog serves both labels; cancelling it keeps the current colour.
        If cdColor.ShowDialog = DialogResult.OK Then txtMessage.ForeColor = cdColor.Color

    End Sub

    Private Sub lblBackColor_Click(sender As System.Object, e As System.EventArgs) Handles lblBackColor.Click

        If cdColor.ShowDialog = DialogResult.OK Then txtMessage.BackColor = cdColor.Color

    End Sub

    Private Sub btnClearOperatorsSound_Click(sender As System.Object, e As System.EventArgs) Handles btnClearOperatorsSound.Click

        If clbSoundOperators.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbSoundOperators.Items.Count - 1
            clbSoundOperators.SetItemChecked(i, False)
        Next

    End Sub

    Private Sub btnClearUsersMessage_Click(sender As System.Object, e As System.EventArgs) Handles btnClearUsersMessage.Click

        If clbOperatorsForMessage.Items.Count <= 0 Then Exit Sub

        For i As Integer = 0 To clbOperatorsForMessage.Items.Count - 1
            clbOperatorsForMessage.SetItemChecked(i, False)
        Next

    End Sub

    Private Sub checkSendOperatorMessage_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles checkSendOperatorMessage.CheckedChanged

        ' The popup option is usable only while sending a message is checked. The popup handler is
        ' called directly so the auto-close option follows the change at once.
        checkShowPopupMessage.Enabled = checkSendOperatorMessage.Checked
        checkShowPopupMessage_CheckedChanged(Nothing, Nothing)


    End Sub

    Private Sub checkShowPopupMessage_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles checkShowPopupMessage.CheckedChanged

        ' Auto-close needs the popup option to be both enabled and checked. For example,
        ' unchecking send message disables the popup option, which also disables auto-close even
        ' if the popup stays checked.
        checkMessageAutoClose.Enabled = (checkShowPopupMessage.Enabled And checkShowPopupMessage.Checked)

    End Sub

End Class
