' Handles server messages about scenarios, video systems, cameras and storage, each method
' branching on byte 1 of the shared arrEventFromServer buffer. Add and edit messages carry a
' compressed, serialized DataRow whose length is in bytes 6–7; it is unpacked into the matching
' global table, and then the menus, list boxes, tree nodes and toolbar buttons built from that
' table are updated. Delete messages carry the row key as a 32-bit integer at byte 6. Scenario
' subcode 130 reports a triggered scenario, which may play a sound and show a message to listed
' operators. After add, edit and delete the affected table's AcceptChanges is called, and
' exceptions are logged to the event table rather than propagated.
Partial Public Class frmKomunikacija
    Inherits Form

    ''' <summary>
    ''' Applies a scenario message from the server to gdtScenarios and to every open frmScenarios
    ''' list, the main menu's "Run scenarios" entries and the toolbar buttons, or reacts to a
    ''' triggered scenario (subcode 130).
    ''' </summary>
    Public Sub subObrabotiScenario()
        Try
            ' Byte 1 is the subcode; add, edit and delete keep the row count and all views in
            ' step, and any other code is shown as a localized server error.
            Select Case arrEventFromServer(1)
                Case 1 'add
                    ' Payload length is little-endian in bytes 6 (low) and 7 (high); for example
                    ' 0x2C and 0x01 give (1 << 8) + 44 = 300, so bytes 8 through 307 are copied
                    ' out.
                    inDataRowSize = (CInt(arrEventFromServer(7)) << 8) + arrEventFromServer(6)
                    Dim arr(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr, 0, inDataRowSize)
                    ' The row is rebuilt against gdtScenarios so it gets that table's schema; a
                    ' Nothing result skips every update.
                    Dim drResult As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtScenarios)
                    If IsNothing(drResult) = False Then

                        ' The row must be added to the table before the menu item is built, since
                        ' later edit and delete messages find the scenario through
                        ' gdtScenarios.Rows.Find.
                        gdtScenarios.Rows.Add(drResult)
                        ' Each open frmScenarios window gets its own list entry, keyed by RedBr so
                        ' the edit and delete branches can find it again.
                        For Each it In Application.OpenForms.OfType(Of frmScenarios)
                            it.listScenarios.Items.Add(New CheckListItem With {.Name = drResult("Name").ToString, .RedBr = drResult("RedBr")})
                            ' The delete button follows the new button's state, so it becomes
                            ' usable once a scenario exists.
                            it.btnDelete.Enabled = it.btnNew.Enabled
                        Next

                        ' The menu item appears only if the new scenario is enabled and lists this
                        ' login among its trigger operators; subAddScenarioMenuItem checks both.
                        subAddScenarioMenuItem(drResult)

                    End If
                    ' Commits the added row so it sits in the Unchanged state before the next
                    ' message.
                    gdtScenarios.AcceptChanges()

                Case 2 'edit
                    inDataRowSize = (CInt(arrEventFromServer(7)) << 8) + arrEventFromServer(6)
                    Dim arr(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr, 0, inDataRowSize)
                    Dim drEditedClient As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtScenarios)
                    If IsNothing(drEditedClient) = False Then

                        ' RedBr is the primary key of gdtScenarios, which is what Rows.Find looks
                        ' up.
                        Dim intRedBr As Integer = drEditedClient("RedBr")
                        Dim drSelected As DataRow = gdtScenarios.Rows.Find(intRedBr)
                        If IsNothing(drSelected) = False Then
                            ' Merges the received values into the local row; the code below reads
                            ' the new values from drSelected, not from drEditedClient.
                            fnHasChangesInDATAROW_GetChanges(drSelected, drEditedClient)

                            For Each it In My.Application.OpenForms.OfType(Of frmScenarios)

                                For i = 0 To it.listScenarios.Items.Count - 1
                                    ' The list holds CheckListItem objects; the matching item is
                                    ' replaced as a whole rather than modified, so the list shows
                                    ' the new name.
                                    If DirectCast(it.listScenarios.Items(i), CheckListItem).RedBr = intRedBr Then
                                        Dim itemNew As CheckListItem = New CheckListItem With {.RedBr = intRedBr, .Name = drSelected("Name").ToString}
                                        it.listScenarios.Items.Item(i) = itemNew
                                        Exit For
                                    End If
                                Next
                            Next

                            ' Menu items are keyed "Scenario" + RedBr, the same key
                            ' subAddScenarioMenuItem gives them.
                            Dim strIndex As String = "Scenario" + drSelected("RedBr").ToString
                            Dim tsmiRunScenarios As ToolStripMenuItem = frmMain.tsmiRunScenarios

                            ' A column that is not DBNull in the received row counts as changed,
                            ' so each block below reacts only to the columns the edit carried.
                            If IsDBNull(drEditedClient("TriggerOperators")) = False Then
                                ' If the trigger operator list still includes this login and the
                                ' scenario is enabled, the item is added (a duplicate is skipped
                                ' by the key check in subAddScenarioMenuItem); otherwise it is
                                ' removed.
                                If Split(drSelected("TriggerOperators").ToString, ",").Contains(gintLogin.ToString) = True AndAlso CBool(drSelected("Enabled")) = True Then
                                    subAddScenarioMenuItem(drSelected)
                                Else
                                    If tsmiRunScenarios.DropDownItems.ContainsKey(strIndex) = True Then
                                        tsmiRunScenarios.DropDownItems.RemoveByKey(strIndex)
                                    End If
                                End If
                            End If

                            ' A change of Enabled alone adds a missing item when enabled, still
                            ' subject to the trigger operator check in subAddScenarioMenuItem, or
                            ' removes an existing one when disabled.
                            If IsDBNull(drEditedClient("Enabled")) = False Then
                                If tsmiRunScenarios.DropDownItems.ContainsKey(strIndex) = False AndAlso CBool(drSelected("Enabled")) = True Then
                                    subAddScenarioMenuItem(drSelected)
                                ElseIf tsmiRunScenarios.DropDownItems.ContainsKey(strIndex) = True AndAlso CBool(drSelected("Enabled")) = False Then
                                    tsmiRunScenarios.DropDownItems.RemoveByKey(strIndex)
                                End If
                            End If

                            ' A rename updates the menu item text only if this login has the item,
                            ' but toolbar buttons for the scenario are renamed in every case.
                            If IsDBNull(drEditedClient("Name")) = False Then
                                If tsmiRunScenarios.DropDownItems.ContainsKey(strIndex) = True Then
                                    tsmiRunScenarios.DropDownItems.Item(strIndex).Text = drSelected("Name").ToString
                                End If
                                ' Uses the same kind, ScenarioNode, as the delete branch, so both act on the
                                ' same toolbar buttons.
                                subEditToolstripButtonText(TreeHardware.ScenarioNode, intRedBr, drSelected("Name").ToString)
                            End If

                        End If

                    End If
                    ' Commits the merged values so the row returns to Unchanged.
                    gdtScenarios.AcceptChanges()

                Case 3 'delete
                    ' For delete, the payload is just the scenario's RedBr as a 32-bit integer at
                    ' byte 6.
                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drSelected As DataRow = gdtScenarios.Rows.Find(intRedBr)
                    If IsNothing(drSelected) = False Then

                        ' The scenario is removed from each open frmScenarios list first, while it
                        ' can still be matched by RedBr.
                        For Each it In My.Application.OpenForms.OfType(Of frmScenarios)
                            For i = 0 To it.listScenarios.Items.Count - 1
                                If DirectCast(it.listScenarios.Items(i), CheckListItem).RedBr = intRedBr Then
                                    it.listScenarios.Items.RemoveAt(i)
                                    Exit For
                                End If
                            Next
                        Next

                        ' Delete only marks the row; the AcceptChanges call below removes it from
                        ' the table.
                        drSelected.Delete()

                    End If

                    ' The menu item and toolbar buttons are removed even when the row was not
                    ' found locally, so views are cleared of a key the table no longer has.
                    If frmMain.tsmiRunScenarios.DropDownItems.ContainsKey("Scenario" + intRedBr.ToString) = True Then
                        frmMain.tsmiRunScenarios.DropDownItems.RemoveByKey("Scenario" + intRedBr.ToString)
                    End If

                    gdtScenarios.AcceptChanges()
                    subDeleteToolstripButton(TreeHardware.ScenarioNode, intRedBr)

                Case 130
                    ' Subcode 130 reports a triggered scenario: its ID is at byte 2, and the
                    ' source details start at byte 6.
                    Dim intScenarioID As Integer = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim drScenario As DataRow = gdtScenarios.Rows.Find(intScenarioID)
                    ' An unknown scenario ends handling without sound or message.
                    If IsNothing(drScenario) = True Then Exit Sub

                    ' Sound plays only if the scenario has PlaySound set and lists this login in
                    ' SoundOperators (a comma-separated list of logins).
                    If CBool(drScenario("PlaySound")) = True AndAlso Split(drScenario("SoundOperators").ToString, ",").Contains(gintLogin.ToString) = True Then
                        ' PlayTimes 0 stops any sound now playing and disables the stop button; 1
                        ' plays the file once; any other value loops it until the stop button is
                        ' used.
                        If CByte(drScenario("PlayTimes")) = 0 Then
                            My.Computer.Audio.Stop()
                            frmMain.tsslStopSound.Enabled = False
                        Else
                            ' Sound files are looked up in a Sounds folder under the application
                            ' directory; a missing file is silently skipped.
                            Dim strSound As String = My.Application.Info.DirectoryPath + "\Sounds\" + drScenario("Sound").ToString
                            If IO.File.Exists(strSound) = True Then
                                If CByte(drScenario("PlayTimes")) = 1 Then
                                    My.Computer.Audio.Play(strSound, AudioPlayMode.Background)
                                Else
                                    My.Computer.Audio.Play(strSound, AudioPlayMode.BackgroundLoop)
                                    frmMain.tsslStopSound.Enabled = True
                                End If
                            End If
                        End If
                    End If

                    If CBool(drScenario("SendMessage")) = True Then

                        Dim strMessageText As String = drScenario("Name").ToString + vbNewLine + Now.ToString + vbNewLine + drScenario("MessageText").ToString + vbNewLine

                        ' A nonzero value here is the ID of the operator who caused the event;
                        ' zero means a device did, and the device details follow.
                        Dim intOperatorLocation As Integer = BitConverter.ToInt32(arrEventFromServer, 6)

                        Dim imFoto As Image = Nothing

                        If intOperatorLocation = 0 Then
                            Try
                                ' The source device code at byte 10 selects which fields of the
                                ' message are named: reader and user, door, free input, free
                                ' output or controller.
                                Dim intSourceDev As Integer = BitConverter.ToInt32(arrEventFromServer, 10)
                                If intSourceDev = 30 OrElse (intSourceDev >= 40 AndAlso intSourceDev <= 65) Then
                                    ' Fixed offsets in the buffer: controller 14, door 18, reader
                                    ' 22, free input 26, free output 30, user 34.
                                    Dim drUser As DataRow = gdtUsers.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 34))
                                    strMessageText += My.Resources.Resources.Reader + ": " + gdtReaders.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 22)).Item("Name").ToString + vbNewLine +
                                                      My.Resources.Resources.repUser + ": " + drUser.Item("Name").ToString
                                    ' The user's photo, when present, goes to the notification
                                    ' window.
                                    If IsDBNull(drUser("Foto")) = False Then
                                        imFoto = fnImageFromBytes(CType(drUser("Foto"), Byte()))
                                    End If
                                ElseIf (intSourceDev >= 128 AndAlso intSourceDev <= 131) OrElse intSourceDev = 133 OrElse (intSourceDev >= 136 AndAlso intSourceDev <= 138) OrElse (intSourceDev >= 150 AndAlso intSourceDev <= 154) Then
                                    ' Door-related device codes all read the door ID at byte 18.
                                    strMessageText += My.Resources.Resources.repDoor + ": " + gdtDoors.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 18)).Item("Name").ToString
                                ElseIf intSourceDev = 132 Then
                                    strMessageText += My.Resources.Resources.repDoor + ": " + gdtDoors.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 18)).Item("Name").ToString
                                ElseIf intSourceDev = 134 OrElse intSourceDev = 135 OrElse intSourceDev = 180 OrElse intSourceDev = 181 Then
                                    ' Codes 134, 135, 180 and 181 name a free input from byte 26.
                                    strMessageText += My.Resources.Resources.FreeInput + ": " + gdtFI.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 26)).Item("Name").ToString
                                ElseIf (intSourceDev >= 139 AndAlso intSourceDev <= 143) OrElse intSourceDev = 149 Then
                                    ' These codes name a free output from byte 30.
                                    strMessageText += My.Resources.Resources.FreeOutput + ": " + gdtFO.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 30)).Item("Name").ToString
                                ElseIf intSourceDev = 1 OrElse intSourceDev = 2 Then
                                ElseIf intSourceDev = 3 OrElse intSourceDev = 4 OrElse intSourceDev = 5 Then

                                    ' Codes 3 to 5 name reader and user like code 30 but attach no
                                    ' photo; codes 1 and 2 add no detail.
                                    strMessageText += My.Resources.Resources.Reader + ": " + gdtReaders.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 22)).Item("Name").ToString + vbNewLine +
                                                      My.Resources.Resources.repUser + ": " + gdtUsers.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 34)).Item("Name").ToString
                                ElseIf intSourceDev = 182 OrElse intSourceDev = 183 OrElse intSourceDev = 201 OrElse intSourceDev = 202 Then
                                    ' These codes name only the reader.
                                    strMessageText += My.Resources.Resources.Reader + ": " + gdtReaders.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 22)).Item("Name").ToString
                                ElseIf intSourceDev = 205 Then
                                    'nothing
                                ElseIf (intSourceDev >= 155 AndAlso intSourceDev <= 158) OrElse intSourceDev = 184 OrElse intSourceDev = 185 OrElse (intSourceDev >= 190 AndAlso intSourceDev <= 193) OrElse intSourceDev = 200 OrElse intSourceDev = 203 OrElse intSourceDev = 204 OrElse intSourceDev = 209 OrElse intSourceDev = 210 OrElse (intSourceDev >= 144 AndAlso intSourceDev <= 148) OrElse intSourceDev = 244 Then
                                    ' The remaining listed codes name the controller from byte 14;
                                    ' a code in no list adds nothing.
                                    strMessageText += My.Resources.Resources.Controller + ": " + gdtControlers.Rows.Find(BitConverter.ToInt32(arrEventFromServer, 14)).Item("Name").ToString
                                End If
                            Catch
                            End Try
                        Else
                            ' For an operator-caused event, the operator's name is added when
                            ' found; otherwise the label stays with no name.
                            strMessageText += My.Resources.Resources.repOperator + ": "
                            Dim drOperator As DataRow = gdtOperators.Rows.Find(intOperatorLocation)
                            If IsNothing(drOperator) = False Then
                                strMessageText += drOperator.Item("Name").ToString
                            End If
                        End If

                        ' The message goes to everyone when MessageToAllOperators is set, or else
                        ' only to logins listed in MessageOperators.
                        If CBool(drScenario("MessageToAllOperators")) = True OrElse Split(drScenario("MessageOperators").ToString, ",").Contains(gintLogin.ToString) = True Then

                            With frmMain.dgvScenariosEvents
                                ' The notification auto-closes only when AutoCloseMessagebox
                                ' equals 3.
                                Dim frm As New frmNotification(NotificationType.error, strMessageText, NotificationDialogType.OK, CByte(drScenario("AutoCloseMessagebox")) = 3, imFoto)
                                frm.Show()
                                ' New messages go on top of the main form's scenario event grid,
                                ' coloured with the scenario's stored ARGB values.
                                .Rows.Insert(0, strMessageText)
                                .Rows.Item(0).DefaultCellStyle.BackColor = Color.FromArgb(CInt(drScenario("MessageBackColor")))
                                .Rows.Item(0).DefaultCellStyle.ForeColor = Color.FromArgb(CInt(drScenario("MessageForeColor")))
                                ' When the grid grows past gintDgvEventsMax rows it is cut back to
                                ' gintDgvEventsMin, which drops the oldest rows at the bottom.
                                If .Rows.Count > gintDgvEventsMax Then .RowCount = gintDgvEventsMin
                            End With
                        End If
                    End If

                Case Else
                    ' Errors are shown only on the client whose command caused them; the resource
                    ' name joins "ServerMessage_223" with the subcode, so code 5 looks up
                    ' "ServerMessage_2235".
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_223" + arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        frmNotification.Show()
                    End If
            End Select
        Catch ex As Exception
            ' Any failure is logged to the event table with the exception icon instead of
            ' propagating to the receive loop.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try

    End Sub

    ''' <summary>
    ''' Puts a scenario in the main menu's "Run scenarios" when it is enabled, its TriggerOperators
    ''' list this login and the menu does not hold it yet: for the add and edit messages and for the
    ''' tables of the login (frmMain.subDisplayClient). A click on the item asks, then has the server
    ''' run the scenario; a drag puts it on a toolbar.
    ''' </summary>
    Friend Sub subAddScenarioMenuItem(ByVal drResult As DataRow)
        ' Called from both the add and edit branches, so it must skip scenarios that are disabled,
        ' not meant for this login or already present.
        Try
            ' TriggerOperators is a comma-separated list of logins; an exact match on this login's
            ' number is required, not a substring match.
            If CBool(drResult("Enabled")) = False OrElse Split(drResult("TriggerOperators").ToString, ",").Contains(gintLogin.ToString) = False OrElse frmMain.tsmiRunScenarios.DropDownItems.ContainsKey("Scenario" + drResult("RedBr").ToString) Then Exit Sub
            ' The key "Scenario" + RedBr lets the edit and delete branches find the item by key,
            ' and Tag keeps RedBr for the click and drag handlers.
            Dim tsmiScenario As New ToolStripMenuItem With {.Name = "Scenario" + drResult("RedBr").ToString, .Image = ilIkoni.Images.Item("Scenario"), .Text = drResult("Name").ToString, .Tag = drResult("RedBr").ToString}
            ' The three mouse handlers together tell a click, which runs the scenario, from a
            ' drag, which puts it on a toolbar.
            AddHandler tsmiScenario.MouseDown, AddressOf frmMain.tsmiRunScenario_MouseDown
            AddHandler tsmiScenario.MouseMove, AddressOf frmMain.tsmiRunScenario_MouseMove
            AddHandler tsmiScenario.MouseUp, AddressOf frmMain.tsmiRunScenario_MouseUp
            frmMain.tsmiRunScenarios.DropDownItems.Add(tsmiScenario)
        Catch ex As Exception
            ' A failure here is logged without an icon.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, Nothing, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps gdtVideoSystems and the "VideoSystems" branch of the main tree in step with server
    ''' add, edit and delete messages, and logs each change with the operator who made it.
    ''' </summary>
    Private Sub subObrabotiVideoSystem()
        Try
            Select Case arrEventFromServer(1)
                Case 1
                    ' The same length layout as in the scenario add: bytes 6 and 7 give the size
                    ' of the payload that starts at byte 8.
                    inDataRowSize = (CInt(arrEventFromServer(7)) << 8) + arrEventFromServer(6)
                    Dim arr(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr, 0, inDataRowSize)
                    Dim drResult As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtVideoSystems)
                    If IsNothing(drResult) = False Then

                        gdtVideoSystems.Rows.Add(drResult)
                        ' Each tree node is keyed by the RedBr string, so the edit and delete
                        ' cases, and the cameras placed under it, can find it by key.
                        frmMain.tvSystem.Nodes.Item("VideoSystems").Nodes.Add(New TreeNodeHardware(drResult("RedBr").ToString, TreeHardware.VideoSystemNode, 0, drResult("RedBr"), drResult("Name").ToString))
                        ' Logs the addition against the operator who sent the command.
                        subAddEventToTable(Now, drResult("Name").ToString, My.Resources.ServerMessage_57001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                    End If

                Case 2
                    inDataRowSize = (CInt(arrEventFromServer(7)) << 8) + arrEventFromServer(6)
                    Dim arr(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr, 0, inDataRowSize)
                    Dim drEditedClient As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtVideoSystems)
                    If IsNothing(drEditedClient) = False Then

                        Dim drSelected As DataRow = gdtVideoSystems.Rows.Find(CInt(drEditedClient("RedBr")))
                        If IsNothing(drSelected) = False Then

                            ' The tree, log and toolbar are updated only when the merge reports a
                            ' change, and then only if the name was among the sent columns.
                            If fnHasChangesInDATAROW_GetChanges(drSelected, drEditedClient) Then
                                If IsDBNull(drEditedClient("Name")) = False Then

                                    ' The tree text takes the new name directly from the received
                                    ' row.
                                    frmMain.tvSystem.Nodes.Item("VideoSystems").Nodes(drEditedClient("RedBr").ToString).Text = drEditedClient("Name").ToString

                                    subAddEventToTable(Now, drEditedClient("Name").ToString, My.Resources.ServerMessage_57002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                                    subEditToolstripButtonText(TreeHardware.VideoSystemNode, drEditedClient("RedBr"), drEditedClient("Name").ToString)
                                End If
                            End If

                        End If

                    End If

                Case 3
                    Dim intRedBr As Integer = 0
                    ' Builds the key little-endian from bytes 6 to 9: bytes 05 01 00 00 give 5 +
                    ' (1 << 8) = 261.
                    For i = 0 To 3
                        intRedBr += CInt(arrEventFromServer(i + 6)) << i * 8
                    Next
                    Dim drSelected As DataRow = gdtVideoSystems.Rows.Find(intRedBr)
                    If IsNothing(drSelected) = False Then
                        ' The node, log entry and toolbar button go with the row; the name is read
                        ' before Delete, since a deleted row's current values can no longer be
                        ' read.
                        frmMain.tvSystem.Nodes.Item("VideoSystems").Nodes.Item(intRedBr.ToString).Remove()
                        subAddEventToTable(Now, drSelected("Name").ToString, My.Resources.ServerMessage_57003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        drSelected.Delete()
                        subDeleteToolstripButton(TreeHardware.VideoSystemNode, intRedBr)
                    End If

                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' The resource name joins "ServerMessage_57" with the subcode and is shown
                        ' only to the client whose command failed.
                        Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_57" + arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        frmNotification.Show()
                    End If
            End Select

            ' Runs after every subcode, removing rows marked deleted and committing added or
            ' edited ones.
            gdtVideoSystems.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps gdtCameras and the camera nodes under each video system in the main tree in step with
    ''' server messages.
    ''' </summary>
    Public Sub subObrabotiCamera()
        Try
            Select Case arrEventFromServer(1)
                Case 1
                    inDataRowSize = (CInt(arrEventFromServer(7)) << 8) + arrEventFromServer(6)
                    Dim arr(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr, 0, inDataRowSize)
                    Dim drResult As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtCameras)
                    If IsNothing(drResult) = False Then

                        gdtCameras.Rows.Add(drResult)
                        ' A camera node is placed under the node of its video system, found by the
                        ' VideoSystem column, and keyed by its own RedBr.
                        frmMain.tvSystem.Nodes.Item("VideoSystems").Nodes(drResult("VideoSystem").ToString).Nodes.Add(New TreeNodeHardware(drResult("RedBr").ToString, TreeHardware.NetworkObjectCameraNode, 0, drResult("RedBr"), drResult("Name").ToString))
                        subAddEventToTable(Now, drResult("Name").ToString, My.Resources.ServerMessage_58001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                    End If

                Case 2
                    inDataRowSize = (CInt(arrEventFromServer(7)) << 8) + arrEventFromServer(6)
                    Dim arr(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arr, 0, inDataRowSize)
                    Dim drEditedClient As DataRow = fnDeSerializeAndDeCompressDATAROW(arr, gdtCameras)
                    If IsNothing(drEditedClient) = False Then

                        Dim drSelected As DataRow = gdtCameras.Rows.Find(CInt(drEditedClient("RedBr")))
                        If IsNothing(drSelected) = False Then

                            ' Only the name is taken from an edit; the camera's other columns and
                            ' its parent node stay as they were.
                            drSelected.Item("Name") = drEditedClient("Name")
                            frmMain.tvSystem.Nodes.Item("VideoSystems").Nodes(drSelected("VideoSystem").ToString).Nodes(drSelected("RedBr").ToString).Text = drSelected("Name").ToString

                            subAddEventToTable(Now, drSelected("Name").ToString, My.Resources.ServerMessage_58002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If

                    End If

                Case 3
                    ' Camera deletes carry RedBr as a 32-bit integer at byte 6, read with
                    ' BitConverter.
                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drSelected As DataRow = gdtCameras.Rows.Find(intRedBr)
                    If IsNothing(drSelected) = False Then
                        ' The parent node is found through the row's VideoSystem before the row is
                        ' deleted, and the name is logged before Delete for the same reason.
                        frmMain.tvSystem.Nodes.Item("VideoSystems").Nodes(drSelected("VideoSystem").ToString).Nodes.Item(intRedBr.ToString).Remove()
                        subAddEventToTable(Now, drSelected("Name").ToString, My.Resources.ServerMessage_58003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        drSelected.Delete()
                    End If
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' The resource name joins "ServerMessage_58" with the subcode.
                        Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_58" + arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        frmNotification.Show()
                    End If
            End Select

            ' Commits adds and edits and removes deleted camera rows.
            gdtCameras.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try

    End Sub

    ''' <summary>
    ''' Logs storage maintenance reports from the server, such as event deletion and database
    ''' shrinking, to the event table; unlisted subcodes are ignored.
    ''' </summary>
    Private Sub subObrabotiStorage()
        Try

            Select Case arrEventFromServer(1)

                Case 137
                    ' Byte 2 is the year minus 2000 and byte 3 the month, and the date is set to
                    ' the first of that month; this case reports that events of that month could
                    ' not be deleted.
                    Dim datFailedToDeleteThisMonth As Date = DateSerial(arrEventFromServer(2) + 2000, arrEventFromServer(3), 1)
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.DeleteEventsFailNewEvents + " " + datFailedToDeleteThisMonth.ToShortDateString, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)

                Case 138
                    ' The same year and month layout, here naming the month whose events were
                    ' deleted.
                    Dim datDeleted As Date = DateSerial(arrEventFromServer(2) + 2000, arrEventFromServer(3), 1)
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.EventsDeleted + " " + datDeleted.ToShortDateString, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)

                Case 139
                    ' The remaining codes carry no data and only log a fixed localized message.
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.DatabaseShrinked, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)

                Case 140
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.DatabaseLogShrinked, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)

                Case 141
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.DeleteEventsInProgress, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)

            End Select

            gdtAreas.AcceptChanges()

        Catch ex As Exception
            ' Failures, such as an invalid month byte rejected by DateSerial, are logged without
            ' an icon.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, Nothing, 0)
        End Try
    End Sub

End Class
