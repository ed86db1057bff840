' Loads a scenario row from the shared gdtScenarios table into the form's controls when it is
' picked in listScenarios. It also rebuilds a fresh DataRow from those controls and queues it,
' serialized and compressed, in glistMessageForServer as an insert or an update. Sets of devices,
' users, operators, outputs and doors are stored as comma-joined RedBr keys, with "0" written when
' none is checked. They are restored by checking each list item whose RedBr appears in that
' string. The form-level rowScenario field is shared: the selection handler points it at the
' picked row, and the save routine points it at the stored row it compares against. Helper
' functions map event numbers to device kinds and user events, and check the name and executable
' fields, showing a notification and focusing the field on failure.
Partial Public Class frmScenarios
    Inherits System.Windows.Forms.Form

    Private Sub listScenarios_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listScenarios.SelectedIndexChanged
        Try
            Dim c As Control, chklbx As CheckedListBox, j As Integer, listDevice As List(Of String)
            ' With no selection, only the two buttons are disabled and the controls keep whatever
            ' the previous scenario left in them.
            If listScenarios.SelectedItem Is Nothing Then
                btnOpenAsNew.Enabled = False
                btnDelete.Enabled = False
                Exit Sub
            Else
                btnDelete.Enabled = True
                btnOpenAsNew.Enabled = True
            End If
            ' Rows.Find works on the table's primary key, which here is matched against the RedBr
            ' of the selected CheckListItem; a missing key gives Nothing and the whole fill is
            ' skipped.
            rowScenario = gdtScenarios.Rows.Find(DirectCast(listScenarios.SelectedItem, CheckListItem).RedBr)
            If rowScenario IsNot Nothing Then
                listDevice = New List(Of String)
                txtName.Text = rowScenario("Name").ToString
                checkEnable.Checked = rowScenario("Enabled")
                ' The event combo is matched by the event's Description text, not by its key. If
                ' the event row is missing, Find returns Nothing and the indexer throws into the
                ' Catch below. If no combo entry has that text, FindStringExact gives -1 and the
                ' selection is cleared.
                comboEvent.SelectedIndex = comboEvent.FindStringExact(gdtEvents.Rows.Find(CInt(rowScenario("Event")))("Description").ToString)
                ' Only the first visible CheckedListBox in the panel is filled, matching the save
                ' routine, which also reads only the first visible one.
                For Each c In panelTrigerDevices.Controls.OfType(Of CheckedListBox)
                    If CType(c, CheckedListBox).Visible Then
                        chklbx = TryCast(c, CheckedListBox)
                        If chklbx.Items.Count > 0 Then
                            listDevice = Split(rowScenario("TriggerDevices").ToString, ",").ToList
                            For j = 0 To chklbx.Items.Count - 1
                                ' An item is checked when its RedBr, as text, is one of the split
                                ' entries. A stored "0" therefore checks nothing unless some item
                                ' has RedBr 0. For example, "3,7" checks exactly the items with
                                ' keys 3 and 7.
                                chklbx.SetItemChecked(j, listDevice.Contains(CType(chklbx.Items(j), CheckListItem).RedBr.ToString))
                            Next
                        End If
                        Exit For
                    End If
                Next
                checkAllUsersTrigger.Checked = rowScenario("TriggerAllUsers")
                listDevice.Clear()
                If clbUsers.Items.Count > 0 Then
                    listDevice = Split(rowScenario("TriggerUsers").ToString, ",").ToList
                    For j = 0 To clbUsers.Items.Count - 1
                        clbUsers.SetItemChecked(j, listDevice.Contains(CType(clbUsers.Items(j), CheckListItem).RedBr.ToString))
                    Next
                End If
                listDevice.Clear()
                If clbOperatorsAllowed.Items.Count > 0 Then
                    listDevice = Split(rowScenario("TriggerOperators").ToString, ",").ToList
                    For j = 0 To clbOperatorsAllowed.Items.Count - 1
                        clbOperatorsAllowed.SetItemChecked(j, listDevice.Contains(CType(clbOperatorsAllowed.Items(j), CheckListItem).RedBr.ToString))
                    Next
                End If
                ' Any stored value other than the three known requests, including the Failure
                ' value written when no radio was chosen, selects the "do nothing" option.
                Select Case CByte(rowScenario("OutputsAction"))
                    Case ClientRequest.OutputON
                        rbOutputON.Checked = True
                    Case ClientRequest.OutputActivate_Toggle
                        rbOutputActivateToggle.Checked = True
                    Case ClientRequest.OutputOFF
                        rbOutputOFF.Checked = True
                    Case Else
                        rbOutputActionNothing.Checked = True
                End Select
                listDevice.Clear()
                If clbOutputsDoAction.Items.Count > 0 Then
                    listDevice = Split(rowScenario("Outputs").ToString, ",").ToList
                    For j = 0 To clbOutputsDoAction.Items.Count - 1
                        clbOutputsDoAction.SetItemChecked(j, listDevice.Contains(CType(clbOutputsDoAction.Items(j), CheckListItem).RedBr.ToString))
                    Next
                End If
                ' The save routine writes 0 when no door radio is chosen, which lands in Case Else
                ' here.
                Select Case CByte(rowScenario("DoorsAction"))
                    Case ClientRequest.DoorLock
                        rbDoorActionDisable.Checked = True
                    Case ClientRequest.DoorUnlock
                        rbDoorActionEnable.Checked = True
                    Case ClientRequest.DoorReleaseLock
                        rbDoorActionRelease.Checked = True
                    Case Else
                        rbDoorActionNothing.Checked = True
                End Select
                listDevice.Clear()
                If clbDoorsDoAction.Items.Count > 0 Then
                    listDevice = Split(rowScenario("Doors").ToString, ",").ToList
                    For j = 0 To clbDoorsDoAction.Items.Count - 1
                        clbDoorsDoAction.SetItemChecked(j, listDevice.Contains(CType(clbDoorsDoAction.Items(j), CheckListItem).RedBr.ToString))
                    Next
                End If
                checkSendMail.Checked = rowScenario("SendMail")
                checkSendMailToUser.Checked = rowScenario("SendMailToUser")
                txtMailRecipients.Text = rowScenario("MailAddress").ToString

                checkRunExeFile.Checked = rowScenario("RunExe")
                txtExeFile.Text = rowScenario("ExeFile").ToString
                txtExeArguments.Text = rowScenario("ExeArguments").ToString

                checkPlaySound.Checked = rowScenario("PlaySound")
                comboSound.Text = rowScenario("Sound").ToString
                listDevice.Clear()
                If clbSoundOperators.Items.Count > 0 Then
                    listDevice = Split(rowScenario("SoundOperators").ToString, ",").ToList
                    For j = 0 To clbSoundOperators.Items.Count - 1
                        clbSoundOperators.SetItemChecked(j, listDevice.Contains(CType(clbSoundOperators.Items(j), CheckListItem).RedBr.ToString))
                    Next
                End If
                checkPlayAtServer.Checked = rowScenario("PlayAtServer")
                ' 0 means stop and 1 means once; every other value means continuous. The save
                ' routine writes 255 for continuous.
                Select Case CInt(rowScenario("PlayTimes"))
                    Case 0
                        rbSoundStop.Checked = True
                    Case 1
                        rbSoundOnce.Checked = True
                    Case Else
                        rbSoundContinious.Checked = True
                End Select
                checkSendOperatorMessage.Checked = rowScenario("SendMessage")
                checkMessageToAllOperators.Checked = rowScenario("MessageToAllOperators")
                listDevice.Clear()
                If clbOperatorsForMessage.Items.Count > 0 Then
                    listDevice = Split(rowScenario("MessageOperators").ToString, ",").ToList
                    For j = 0 To clbOperatorsForMessage.Items.Count - 1
                        clbOperatorsForMessage.SetItemChecked(j, listDevice.Contains(CType(clbOperatorsForMessage.Items(j), CheckListItem).RedBr.ToString))
                    Next
                End If
                ' AutoCloseMessagebox is a bit set: bit 1 shows the popup and bit 2 closes it
                ' automatically. A stored 3 checks both boxes and 2 checks only auto-close.
                checkShowPopupMessage.Checked = (CByte(rowScenario("AutoCloseMessagebox")) And &H1) = &H1
                checkMessageAutoClose.Checked = (CByte(rowScenario("AutoCloseMessagebox")) And &H2) = &H2
                txtMessage.Text = rowScenario("MessageText").ToString
                ' The colours were stored as signed ARGB integers by ToArgb in the save routine,
                ' so FromArgb restores them exactly, alpha included.
                txtMessage.ForeColor = Color.FromArgb(CInt(rowScenario("MessageForeColor")))
                txtMessage.BackColor = Color.FromArgb(CInt(rowScenario("MessageBackColor")))

            End If

        Catch ex As Exception
            ' Any failure, such as a DBNull in a column read with CByte or CInt, stops the fill
            ' part-way and leaves the controls partly updated.
            Dim fr1 As New frmNotification(NotificationType.information, Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message, NotificationDialogType.OK, False, Nothing)
            fr1.Show()
        End Try
    End Sub

    ''' <summary>
    ''' intScenario is the RedBr of the scenario being edited, or 0 for a new one. The row built
    ''' here comes from NewRow and is never added to gdtScenarios; it exists only to be compared and
    ''' serialized for the server.
    ''' </summary>
    Sub subAddEditScenario(ByVal intScenario As Integer)
        Try

            Dim Liste As New List(Of String), nRowScenario As DataRow, cc As Control, intAutoCloseMessagebox As Integer
            nRowScenario = gdtScenarios.NewRow
            nRowScenario("RedBr") = intScenario
            nRowScenario("Name") = txtName.Text
            nRowScenario("Enabled") = checkEnable.Checked
            ' If no event is selected, DirectCast yields Nothing and reading RedBr throws, so the
            ' Catch reports it and nothing is sent.
            nRowScenario("Event") = DirectCast(comboEvent.SelectedItem, CheckListItem).RedBr
            ' When no CheckedListBox in the panel is visible, TriggerDevices is never assigned and
            ' keeps the new row's default.
            For Each cc In panelTrigerDevices.Controls.OfType(Of CheckedListBox)
                If CType(cc, CheckedListBox).Visible Then
                    For Each ci As CheckListItem In CType(cc, CheckedListBox).CheckedItems
                        Liste.Add(ci.RedBr.ToString)
                    Next
                    ' An empty selection is stored as "0" rather than an empty string, so each
                    ' list column always holds at least one key.
                    If Liste.Count = 0 Then Liste.Add("0")
                    nRowScenario("TriggerDevices") = Join(Liste.ToArray, ",")
                    Exit For
                End If
            Next

            nRowScenario("TriggerAllUsers") = checkAllUsersTrigger.Checked
            Liste.Clear()
            For Each ci As CheckListItem In clbUsers.CheckedItems
                Liste.Add(ci.RedBr.ToString)
            Next
            If Liste.Count = 0 Then Liste.Add("0")
            nRowScenario("TriggerUsers") = Join(Liste.ToArray, ",")

            Liste.Clear()
            For Each ci As CheckListItem In clbOperatorsAllowed.CheckedItems
                Liste.Add(ci.RedBr.ToString)
            Next
            If Liste.Count = 0 Then Liste.Add("0")
            nRowScenario("TriggerOperators") = Join(Liste.ToArray, ",")

            If rbOutputOFF.Checked Then
                nRowScenario("OutputsAction") = ClientRequest.OutputOFF
            ElseIf rbOutputActivateToggle.Checked Then
                nRowScenario("OutputsAction") = ClientRequest.OutputActivate_Toggle
            ElseIf rbOutputON.Checked Then
                nRowScenario("OutputsAction") = ClientRequest.OutputON
            Else
                nRowScenario("OutputsAction") = ClientRequest.Failure
            End If
            Liste.Clear()
            For Each ci As CheckListItem In clbOutputsDoAction.CheckedItems
                Liste.Add(ci.RedBr.ToString)
            Next
            If Liste.Count = 0 Then Liste.Add("0")
            nRowScenario("Outputs") = Join(Liste.ToArray, ",")

            If rbDoorActionDisable.Checked Then
                nRowScenario("DoorsAction") = ClientRequest.DoorLock
            ElseIf rbDoorActionEnable.Checked Then
                nRowScenario("DoorsAction") = ClientRequest.DoorUnlock
            ElseIf rbDoorActionRelease.Checked Then
                nRowScenario("DoorsAction") = ClientRequest.DoorReleaseLock
            Else
                nRowScenario("DoorsAction") = 0
            End If
            Liste.Clear()
            For Each ci As CheckListItem In clbDoorsDoAction.CheckedItems
                Liste.Add(ci.RedBr.ToString)
            Next
            If Liste.Count = 0 Then Liste.Add("0")
            nRowScenario("Doors") = Join(Liste.ToArray, ",")

            nRowScenario("SendMail") = checkSendMail.Checked
            ' Mail to the user is stored as true only while that checkbox is both enabled and
            ' checked.
            nRowScenario("SendMailToUser") = checkSendMailToUser.Enabled AndAlso checkSendMailToUser.Checked
            nRowScenario("MailAddress") = txtMailRecipients.Text
            nRowScenario("RunExe") = checkRunExeFile.Checked
            nRowScenario("ExeFile") = txtExeFile.Text
            nRowScenario("ExeArguments") = txtExeArguments.Text

            nRowScenario("PlaySound") = checkPlaySound.Checked
            nRowScenario("Sound") = comboSound.Text
            Liste.Clear()
            For Each ci As CheckListItem In clbSoundOperators.CheckedItems
                Liste.Add(ci.RedBr.ToString)
            Next
            If Liste.Count = 0 Then Liste.Add("0")
            nRowScenario("SoundOperators") = Join(Liste.ToArray, ",")

            nRowScenario("PlayAtServer") = checkPlayAtServer.Checked

            If rbSoundStop.Checked Then
                nRowScenario("PlayTimes") = 0
            ElseIf rbSoundOnce.Checked Then
                nRowScenario("PlayTimes") = 1
            Else
                nRowScenario("PlayTimes") = 255
            End If
            nRowScenario("SendMessage") = checkSendOperatorMessage.Checked
            nRowScenario("MessageToAllOperators") = checkMessageToAllOperators.Checked
            Liste.Clear()
            For Each ci As CheckListItem In clbOperatorsForMessage.CheckedItems
                Liste.Add(ci.RedBr.ToString)
            Next
            If Liste.Count = 0 Then Liste.Add("0")
            nRowScenario("MessageOperators") = Join(Liste.ToArray, ",")

            'messagebox settings
            intAutoCloseMessagebox = 0
            If checkShowPopupMessage.Checked Then intAutoCloseMessagebox = 1
            ' Builds the same bit set the loader decodes: popup adds 1 and auto-close adds 2,
            ' giving 0 to 3.
            If checkMessageAutoClose.Checked Then intAutoCloseMessagebox += 2
            nRowScenario("AutoCloseMessagebox") = CByte(intAutoCloseMessagebox)
            nRowScenario("MessageText") = txtMessage.Text
            nRowScenario("MessageForeColor") = txtMessage.ForeColor.ToArgb
            nRowScenario("MessageBackColor") = txtMessage.BackColor.ToArgb

            ' A zero id means the row is new and is always sent. An existing id is sent only when
            ' fnHasChangesInDATAROW_PutNULLs reports a difference from the stored row.
            If intScenario = 0 Then
                ' new scenario
                glistMessageForServer.Clear()
                ' The shared buffer is cleared first so nothing from an earlier command leaks in.
                ' It is laid out as two leading command bytes, a two-byte length, then the
                ' compressed row.
                glistMessageForServer.Add(56)
                glistMessageForServer.Add(1)

                Dim cbData As Byte() = fnSerializeAndCompressDATAROW(nRowScenario)
                'send DB_INSERT data to server 
                If Not IsNothing(cbData) Then
                    ' The length goes low byte first. For a 300-byte payload, the bytes are 300
                    ' And 255 = 44, then 300 >> 8 = 1. Only the low 16 bits of the count are
                    ' carried.
                    glistMessageForServer.Add(CByte(cbData.Count And 255))
                    glistMessageForServer.Add(CByte(cbData.Count >> 8 And 255))
                    glistMessageForServer.AddRange(cbData)

                    ' The buffer must be complete before this call. A False result is reported as
                    ' a lost server connection.
                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        Dim fr1 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        fr1.Show()
                    End If
                End If
            Else
                ' This reassigns the form-level rowScenario. If the id is not in the table,
                ' nothing is sent and no message is shown.
                rowScenario = gdtScenarios.Rows.Find(intScenario)
                If rowScenario IsNot Nothing Then

                    ' Nothing is sent when the row is unchanged; the user just gets an
                    ' auto-closing "no changes" notice.
                    If fnHasChangesInDATAROW_PutNULLs(rowScenario, nRowScenario) Then
                        'send change to server   
                        glistMessageForServer.Clear()
                        glistMessageForServer.Add(56)
                        glistMessageForServer.Add(2)
                        Dim cbData As Byte() = fnSerializeAndCompressDATAROW(nRowScenario)
                        'send DB_UPDATE data to server
                        If Not IsNothing(cbData) Then
                            glistMessageForServer.Add(CByte(cbData.Count And 255))
                            glistMessageForServer.Add(CByte(cbData.Count >> 8 And 255))
                            glistMessageForServer.AddRange(cbData)

                            If Not frmKomunikacija.fnSendCommandToServer() Then
                                Dim fr1 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                                fr1.Show()
                            End If
                        End If
                    Else
                        Dim fr1 As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                        fr1.Show()
                    End If
                End If
            End If
        Catch ex As Exception
            Dim fr1 As New frmNotification(NotificationType.information, Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message, NotificationDialogType.OK, False, Nothing)
            fr1.Show()
        End Try

    End Sub
    ''' <summary>
    ''' Maps an event number to the kind of device that raises it. For example, 45 gives ReaderUser
    ''' and 140 gives Output. Numbers outside every range, such as 149 or 200, give 0.
    ''' </summary>
    Function fnGetEventDevice(ByVal eventX As Integer) As Integer
        'set fixed device for all events
        Select Case eventX
            Case 3 To 5
                Return EventDevice.Reader
            Case 30
                Return EventDevice.Output
            Case 40 To 50
                Return EventDevice.ReaderUser
            Case 51 To 64
                Return EventDevice.Reader
            Case 128 To 133
                Return EventDevice.Door
            Case 134 To 135
                Return EventDevice.Input
            Case 136 To 138
                Return EventDevice.Door
            Case 139 To 143
                Return EventDevice.Output
            Case 144 To 148
                Return EventDevice.Controler
            Case 150 To 154
                Return EventDevice.Door
            Case 155 To 158
                Return EventDevice.Controler
            Case 175 To 181
                Return EventDevice.Controler
            Case 182
                Return EventDevice.Reader
            Case 184 To 185
                Return EventDevice.Controler
            Case 210
                Return EventDevice.Controler
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Most members are single bits, so they can be combined. ReaderUser, 144, is the Reader bit 16
    ''' plus 128, which no other member uses.
    ''' </summary>
    Public Enum EventDevice
        System = 1
        Portal = 2
        Controler = 4
        Door = 8
        Reader = 16
        Input = 32
        Output = 64
        ReaderUser = 144
    End Enum

    ''' <summary>
    ''' Only events 49 through 64 count as user events. For example, 50 returns True, while 45
    ''' returns False even though fnGetEventDevice maps it to ReaderUser.
    ''' </summary>
    Function fnIsEventWithUser(EventX As Integer) As Boolean
        Select Case EventX
            Case 49 To 64
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Fails only when running an executable is ticked but the path is empty. It then shows an
    ''' error, switches to the Run Exe tab and focuses the path box.
    ''' </summary>
    Function fnCheckRunExe() As Boolean
        Dim blnRunExe As Boolean
        If checkRunExeFile.Checked AndAlso txtExeFile.TextLength = 0 Then
            Dim fr1 As New frmNotification(NotificationType.error, My.Resources.NoExeFile, NotificationDialogType.OK, False, Nothing)
            fr1.Show()
            tabActions.SelectedTab = tabRunExe
            Me.ActiveControl = txtExeFile
            blnRunExe = False
        Else
            blnRunExe = True
        End If
        Return blnRunExe
    End Function

    ''' <summary>
    ''' RedBr is the scenario's own key, so its current name is not counted as a duplicate. A new
    ''' scenario passing 0 is compared with every row that has a nonzero key.
    ''' </summary>
    Function fnCheckName(RedBr As Integer) As Boolean

        Try

            ' An empty name fails before the duplicate check runs.
            If txtName.TextLength = 0 Then
                Dim fr1 As New frmNotification(NotificationType.error, My.Resources.EnterScenarioName, NotificationDialogType.OK, False, Nothing)
                fr1.Show()
                Me.ActiveControl = txtName
                Return False

            ElseIf gdtScenarios.Select("Name = '" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & RedBr.ToString).Count > 0 Then

                Dim fr1 As New frmNotification(NotificationType.error, My.Resources.DuplicateName, NotificationDialogType.OK, False, Nothing)
                fr1.Show()
                Me.ActiveControl = txtName
                Return False
            Else
                Return True
            End If
        Catch
            ' Any exception, such as a malformed filter, rejects the name silently with no
            ' notification.
            Return False
        End Try
    End Function


    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the scenarios.html topic of the help file whose path is held in gstrHelpFile.
            ' Any failure is shown as an information notification.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "scenarios.html")
        Catch ex As Exception
            Dim fr1 As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            fr1.Show()
        End Try
    End Sub

    Private Sub comboEvent_MouseHover(sender As Object, e As EventArgs)

    End Sub

    Private Sub checkAllUsersMessage_CheckedChanged(sender As Object, e As EventArgs) Handles checkAllUsersMessage.CheckedChanged

    End Sub

    Private Sub btnTestMail_Click(sender As Object, e As EventArgs) Handles btnTestMail.Click

    End Sub
End Class
