' Mirrors server notifications about time-and-attendance data into the client: workgroups, shifts,
' holidays and the manual punch event grid. Each handler reads the shared buffer
' arrEventFromServer, where byte 1 selects the action. It applies the change to a global
' DataTable, to the "T_A" branch of frmMain.tvUsers and to the event log through
' subAddEventToTable. Added and edited rows arrive as a length-prefixed serialized payload, while
' deletes carry only a 4-byte ID. The buffer must be filled before a handler runs, inDataRowSize
' is shared scratch state, and exceptions are logged rather than rethrown.
Partial Public Class frmKomunikacija
    Inherits Form

#Region "Declarations"
    '-- BUFFERI

#End Region

#Region "WORKGROUPS"
    ''' <summary>
    ''' Applies one workgroup message to gdtWorkgroups, the "Workgroups" tree branch and the event
    ''' log; any exception is logged under this method's name instead of propagating.
    ''' </summary>
    Public Sub subObrabotiWorkgroup()

        Try
            ' Codes 1, 2 and 3 mean add, edit and delete, 84 logs a failed edit, and every other
            ' code is treated as a server error for the command.
            Select Case arrEventFromServer(1)
                Case 1   '--- ADDED
                    ' Payload length is a little-endian 16-bit value in bytes 6 and 7, so at most
                    ' 65535 bytes follow from byte 8; e.g. byte 6 = 44 and byte 7 = 1 give 44 +
                    ' 256 = 300. inDataRowSize is shared with the other handlers, so it only holds
                    ' for the current message.
                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrTemp(inDataRowSize - 1) As Byte
                    ' ConstrainedCopy throws if the buffer holds fewer than 8 + inDataRowSize
                    ' bytes and then copies nothing; the exception ends up in the Catch below.
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrTemp, 0, inDataRowSize)
                    ' The row is built against gdtWorkgroups' schema so it can be added to that
                    ' table directly.
                    Dim drnewWorkgroup As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtWorkgroups)

                    If Not IsNothing(drnewWorkgroup) Then
                        ' Adding the row first means a duplicate primary key throws before any
                        ' tree node exists, so the tree never gets a node without a row.
                        gdtWorkgroups.Rows.Add(drnewWorkgroup)
                        'Add new Node into TreeView
                        '-------------------------------------------------------------------------------------------------------------
                        frmMain.tvUsers.Nodes("T_A").Nodes("Workgroups").Nodes.Add(drnewWorkgroup("RedBr").ToString, drnewWorkgroup("Name").ToString, "Workgroup", "Workgroup")

                        '-- Context Menu handling
                        frmMain.tvUsers.Nodes("T_A").Nodes("Workgroups").Nodes(drnewWorkgroup("RedBr").ToString()).ContextMenuStrip = frmMain.cmsWorkgroup
                        ' The entry is attributed to gstrClientWhoSentCommandToServer_Operator;
                        ' the colour and trailing arguments are the same as in the other success
                        ' entries in this file.
                        subAddEventToTable(Now, My.Resources.frmImport_lblWorkgroup_Text & ": " & drnewWorkgroup("Name").ToString, My.Resources.ServerMessage_200001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)

                        'Update Client GUI if TabPage with importfunctionality is visible/open
                        With frmImport
                            ' Only an open import form is updated, and its rows are matched by
                            ' name, not ID, so every grid row carrying this workgroup name is
                            ' marked as added.
                            If .Visible = True Then
                                For Each dgRow As DataGridViewRow In .dgvWorkgroups.Rows
                                    ' Cells are addressed by localized resource strings, so this
                                    ' depends on the grid columns being named with the same
                                    ' resources.
                                    If dgRow.Cells(My.Resources.frmUsers_lblWorkgroup_Text).Value.ToString = drnewWorkgroup("Name").ToString Then
                                        dgRow.Cells(My.Resources.Action).Value = My.Resources.importAction_ADDED
                                        dgRow.DefaultCellStyle.BackColor = Color.SpringGreen
                                    End If
                                Next
                            End If
                        End With
                    End If

                ' The edit message uses the same payload layout as the add case.
                Case 2  '--- EDITED
                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrTemp(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrTemp, 0, inDataRowSize)
                    Dim drnewWorkgroup As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtWorkgroups)

                    If Not IsNothing(drnewWorkgroup) Then
                        'Check if datarowWorkgroup exists , if not there is something wrong and then skip it, otherwise fnHast... will fail
                        '----------------------------------------------------------------------------------------------------------------------------------------------------
                        Dim dtrWorkgroupInMemory As DataRow = gdtWorkgroups.Rows.Find(CInt(drnewWorkgroup("RedBr")))
                        ' Rows.Find matches the table's primary key against the incoming RedBr;
                        ' with no match the message is dropped silently, with no tree update and
                        ' no log entry.
                        If Not IsNothing(dtrWorkgroupInMemory) Then
                            fnHasChangesInDATAROW_GetChanges(dtrWorkgroupInMemory, drnewWorkgroup)   'More efficient to find which column changed instead comparing each column individually

                            ' Label and log text are read from the in-memory row after the call
                            ' above, so they show whatever that call applied. The node key is
                            ' RedBr, as when it was added, so only the label changes.
                            frmMain.tvUsers.Nodes("T_A").Nodes("Workgroups").Nodes(dtrWorkgroupInMemory("RedBr").ToString()).Text = dtrWorkgroupInMemory("Name").ToString
                            subAddEventToTable(Now, My.Resources.frmImport_lblWorkgroup_Text & ": " & dtrWorkgroupInMemory("Name").ToString, My.Resources.ServerMessage_200002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If

                    Else   'If userRow is Nothing... nothing was there to change... something is weird !!!
                    End If

                ' A delete carries no row, only the ID in bytes 6 to 9 as a little-endian 32-bit
                ' integer.
                Case 3  '--- DELETED
                    Dim intWorkgroupID As Integer = 0, intCounter As Integer = 0
                    For intCounter = 0 To 4 - 1 Step +1
                        ' Each byte is shifted by 8 times its position; e.g. bytes 5, 1, 0, 0 give
                        ' 5 + (1 << 8) = 261.
                        intWorkgroupID = intWorkgroupID + (CInt(arrEventFromServer(6 + intCounter)) << (intCounter * 8))
                    Next
                    ' If no row has this ID, nothing is removed from the tree or logged.
                    Dim dataRowWorkgroup As DataRow = gdtWorkgroups.Rows.Find(intWorkgroupID)
                    If Not IsNothing(dataRowWorkgroup) Then
                        'Remove UserNode from parentNode and add event in EventLog
                        '----------------------------------------------------------------------------------------------------------------------------------------------------
                        frmMain.tvUsers.Nodes("T_A").Nodes("Workgroups").Nodes(intWorkgroupID.ToString).Remove()
                        ' The name is read and logged before Delete because the current values of
                        ' a deleted row can no longer be read.
                        subAddEventToTable(Now, My.Resources.frmImport_lblWorkgroup_Text & ": " & dataRowWorkgroup("Name").ToString, My.Resources.ServerMessage_200003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        ' For an accepted row Delete only marks it; AcceptChanges after the Select
                        ' removes it from the table.
                        dataRowWorkgroup.Delete()
                    End If

                Case 84
                    ' Logged on every client with the server as source, whoever sent the command.
                    subAddEventToTable(Now, My.Resources.Server, My.Resources.EditFailed_Workgroups, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)

                Case Else   '---- Greska pri izvrsavanju komande na serveru
                    ' The notification appears only on the client whose gintLogin equals
                    ' gintClientWhoSentCommandToServer; other clients do nothing for these codes.
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' The resource key is "ServerMessage_200" followed by the decimal code,
                        ' e.g. code 17 gives "ServerMessage_20017".
                        Dim frmNotificationNew As frmNotification = New frmNotification(NotificationType.error,
                                              My.Resources.ResourceManager.GetString("ServerMessage_200" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        frmNotificationNew.Show()
                    End If

            End Select

            ' Commits added rows and drops rows marked deleted, so the next message starts with no
            ' pending changes. If an exception leaves the Try earlier, this is skipped and the
            ' changes stay pending until a later AcceptChanges.
            gdtWorkgroups.AcceptChanges()
        Catch exc As Exception
            ' The exception text is logged with this method's name and the "Exception" icon from
            ' ilIkoni, converted to PNG bytes.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, exc.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region

#Region "SHIFTS"
    ''' <summary>
    ''' Uses the same message layout and codes as subObrabotiWorkgroup, applied to gdtShifts; shift
    ''' nodes hang under their workgroup's node, not directly under "Workgroups".
    ''' </summary>
    Public Sub subObrabotiShift()
        Try

            Select Case arrEventFromServer(1)
                Case 1   '--- ADDED
                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrTemp(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrTemp, 0, inDataRowSize)
                    Dim drnewShift As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtShifts)

                    If Not IsNothing(drnewShift) Then
                        ' The row is added before the tree is touched. If the shift's WorkGroup
                        ' has no node, the lookup yields Nothing, the next access throws into the
                        ' Catch, and the row stays in gdtShifts without a node.
                        gdtShifts.Rows.Add(drnewShift)
                        'Add new Node into TreeView
                        frmMain.tvUsers.Nodes("T_A").Nodes("Workgroups").Nodes(drnewShift("WorkGroup").ToString()).Nodes.Add(drnewShift("RedBr").ToString, drnewShift("Name").ToString, "Shift", "Shift")
                        ' The context menu is attached by looking up the node just added, through
                        ' its workgroup's key and its own RedBr.
                        frmMain.tvUsers.Nodes("T_A").Nodes("Workgroups").Nodes(drnewShift("WorkGroup").ToString()).Nodes(drnewShift("RedBr").ToString).ContextMenuStrip = frmMain.cmsShift
                        subAddEventToTable(Now, My.Resources.frmShift_this_Text & ": " & drnewShift("Name").ToString, My.Resources.ServerMessage_201001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                    End If

                Case 2  '--- EDITED
                    ' This uses the same length prefix and payload offset as the add case.
                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrTemp(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrTemp, 0, inDataRowSize)
                    Dim drnewShift As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtShifts)

                    If Not IsNothing(drnewShift) Then
                        'Check if dataRowShift exists , if not there is something wrong and then skip it, otherwise fnHast... will fail
                        '----------------------------------------------------------------------------------------------------------------------------------------------------
                        Dim dtrShiftInMemory As DataRow = gdtShifts.Rows.Find(CInt(drnewShift("RedBr")))
                        ' If no shift has this RedBr, the message is ignored without a tree change
                        ' or log entry.
                        If Not IsNothing(dtrShiftInMemory) Then
                            'More efficient to find which column changed instead comparing each column individually
                            fnHasChangesInDATAROW_GetChanges(dtrShiftInMemory, drnewShift)

                            ' The node path uses WorkGroup and RedBr as read after the update, so
                            ' the shift node must sit under that workgroup's node for the lookup
                            ' to find it.
                            frmMain.tvUsers.Nodes("T_A").Nodes("Workgroups").Nodes(dtrShiftInMemory("WorkGroup").ToString()).Nodes(dtrShiftInMemory("RedBr").ToString()).Text = dtrShiftInMemory("Name").ToString
                            subAddEventToTable(Now, My.Resources.frmShift_this_Text & ": " & dtrShiftInMemory("Name").ToString, My.Resources.ServerMessage_201002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If
                    Else   'If userRow is Nothing... nothing was there to change... something is weird !!!
                    End If

                Case 3  '--- DELETED
                    Dim intShiftID As Integer = 0, intCounter As Integer = 0
                    For intCounter = 0 To 4 - 1 Step +1
                        ' This decodes the same 4-byte little-endian ID as the workgroup delete;
                        ' e.g. bytes 10, 0, 1, 0 give 10 + 65536 = 65546.
                        intShiftID = intShiftID + (CInt(arrEventFromServer(6 + intCounter)) << (intCounter * 8))
                    Next
                    Dim dataRowShift As DataRow = gdtShifts.Rows.Find(intShiftID)
                    If Not IsNothing(dataRowShift) Then
                        'Remove UserNode from parentNode and add event in EventLog
                        '----------------------------------------------------------------------------------------------------------------------------------------------------
                        frmMain.tvUsers.Nodes("T_A").Nodes("Workgroups").Nodes(dataRowShift("WorkGroup").ToString()).Nodes(dataRowShift("RedBr").ToString()).Remove()
                        ' WorkGroup, RedBr and Name are all read for the node path and the log
                        ' before the row is marked deleted.
                        subAddEventToTable(Now, My.Resources.frmShift_this_Text & ": " & dataRowShift("Name").ToString, My.Resources.ServerMessage_201003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        '--------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
                        dataRowShift.Delete()
                    End If

                Case 84 '--- EDIT FAILED
                    ' The inner Try swallows any failure of the logging itself, so this case never
                    ' reaches the outer Catch.
                    Try
                        subAddEventToTable(Now, My.Resources.Server, My.Resources.EditFailed_Shifts, 0, "", "", -1015680, -16777216, "", 0, Nothing, 0)
                    Catch
                    End Try

                Case Else   '---- Greska pri izvrsavanju komande na serveru
                    ' The same sender check as for workgroups applies, but the resource key prefix
                    ' is "ServerMessage_201", e.g. code 9 gives "ServerMessage_2019".
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        Dim frmNotificationNew As frmNotification = New frmNotification(NotificationType.error,
                                              My.Resources.ResourceManager.GetString("ServerMessage_201" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        frmNotificationNew.Show()
                    End If

            End Select

            ' Pending adds and deletes are committed here, and this is skipped when an exception
            ' leaves the Try.
            gdtShifts.AcceptChanges()
        Catch exc As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, exc.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub
#End Region

#Region "Manual Punch"

    ''' <summary>
    ''' Refreshes the manual punch event grid when the server sends one user's events for one day;
    ''' it does nothing while frmManualPunch is hidden, and only code 118 is handled.
    ''' </summary>
    Public Sub subObrabotiManualPunch()

        Try
            With frmManualPunch

                If .Visible = False Then Exit Sub

                Select Case arrEventFromServer(1)
                    Case 118    '------------ UPDATE DATAGRID -----------

                        ' Bytes 2 to 5 hold the user ID, read by BitConverter in the machine's
                        ' byte order rather than by the shifted byte sums used elsewhere in this
                        ' file.
                        Dim intUserID As Integer = BitConverter.ToInt32(arrEventFromServer, 2)

                        ' The grid is replaced only when both user and day match what the form is
                        ' showing; a message for anything else is dropped.
                        If frmManualPunch.intUserNow = intUserID Then
                            ' The year is a 32-bit value in bytes 6 to 9, the month is byte 10 and
                            ' the day byte 11; DateSerial yields a date with no time part,
                            ' comparable with dtpDen.Value.Date.
                            Dim dtDen As Date = DateSerial(BitConverter.ToInt32(arrEventFromServer, 6), arrEventFromServer(10), arrEventFromServer(11))
                            If dtDen = frmManualPunch.dtpDen.Value.Date Then

                                ' The grid is cleared before decoding, so if decoding yields
                                ' Nothing it stays empty and btnAdd is left as it was.
                                .dgvEvents.Rows.Clear()
                                ' The length sits in bytes 12 and 13 and the payload starts at
                                ' byte 14, six bytes later than in the other handlers because of
                                ' the user and date fields.
                                inDataRowSize = CInt(arrEventFromServer(12)) + (CInt(arrEventFromServer(13)) << 8)
                                Dim arrTemp(inDataRowSize - 1) As Byte
                                Array.ConstrainedCopy(arrEventFromServer, 14, arrTemp, 0, inDataRowSize)
                                Dim dtUserEvents As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrTemp)

                                If Not IsNothing(dtUserEvents) Then
                                    For Each dtrEvent As DataRow In dtUserEvents.Rows
                                        ' Each event's Citac is looked up in gdtReaders, and
                                        ' events whose reader is not found are left out of the
                                        ' grid.
                                        Dim dtrReader As DataRow = gdtReaders.Rows.Find(CInt(dtrEvent("Citac")))
                                        If Not dtrReader Is Nothing Then  'Moze reader da bude obrisan
                                            ' The time is formatted with the invariant culture so
                                            ' the separators don't depend on the client's locale;
                                            ' the last column is the text of resource "EventX"
                                            ' plus Nastan, e.g. Nastan 3 reads "EventX3".
                                            .dgvEvents.Rows.Add(dtrEvent("RedBr").ToString, CDate(dtrEvent("Vreme")).ToString("yy/MM/dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture), dtrReader("Name").ToString, My.Resources.ResourceManager.GetString("EventX" & dtrEvent("Nastan").ToString))

                                            ' Events with ID 0 are highlighted and given the
                                            ' delete text in the Brisi column; the row just added
                                            ' is addressed as the last grid row.
                                            If CInt(dtrEvent("ID")) = 0 Then
                                                .dgvEvents.Rows(.dgvEvents.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Yellow
                                                .dgvEvents.Rows(.dgvEvents.Rows.Count - 1).Cells("Brisi").Value = My.Resources.strDelete
                                            End If
                                        End If
                                    Next
                                    ' btnAdd is enabled whenever the table decodes, even if it has
                                    ' no rows or every row was skipped.
                                    .btnAdd.Enabled = True
                                End If
                            End If
                        End If
                End Select

            End With
        Catch exc As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, exc.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

#End Region

#Region "HOLIDAYS in T & A"

    ''' <summary>
    ''' Uses the same add, edit and delete handling as workgroups, applied to gdtHolidaysTA and the
    ''' "HolidaysTA" branch, plus two duplicate-rejection codes.
    ''' </summary>
    Public Sub subObrabotiTAHolidays()
        Try

            Select Case arrEventFromServer(1)
                Case 1   '--- ADDED
                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrTemp(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrTemp, 0, inDataRowSize)
                    ' The row is decoded against gdtHolidaysTA's schema so Rows.Add accepts it; a
                    ' key clash throws before the tree node is created.
                    Dim drnewHoliday As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtHolidaysTA)

                    If Not IsNothing(drnewHoliday) Then
                        gdtHolidaysTA.Rows.Add(drnewHoliday)
                        'Add new Node into TreeView
                        '-------------------------------------------------------------------------------------------------------------
                        frmMain.tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes.Add(drnewHoliday("RedBr").ToString, drnewHoliday("Name").ToString, "Holiday", "Holiday")
                        ' The holiday node gets cmsTAHolidaysItem, found again through the RedBr
                        ' key it was just added with.
                        frmMain.tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes(drnewHoliday("RedBr").ToString).ContextMenuStrip = frmMain.cmsTAHolidaysItem
                        subAddEventToTable(Now, My.Resources.frmHolidaysTA_this_Text & ": " & drnewHoliday("Name").ToString, My.Resources.ServerMessage_202001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)

                    End If

                Case 2   '--- EDITED
                    inDataRowSize = CInt(arrEventFromServer(6)) + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrTemp(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrTemp, 0, inDataRowSize)
                    ' The edit payload has the same layout as the add.
                    Dim drnewHoliday As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtHolidaysTA)

                    If Not IsNothing(drnewHoliday) Then
                        'Check if dataRowHoliday exists , if not there is something wrong and then skip it, otherwise fnHast... will fail
                        '----------------------------------------------------------------------------------------------------------------------------------------------------
                        Dim dtrHolidayInMemory As DataRow = gdtHolidaysTA.Rows.Find(CInt(drnewHoliday("RedBr")))
                        ' An unknown RedBr is ignored, and the tree label and log entry are taken
                        ' from the in-memory row after the call below.
                        If Not IsNothing(dtrHolidayInMemory) Then
                            fnHasChangesInDATAROW_GetChanges(dtrHolidayInMemory, drnewHoliday)

                            frmMain.tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes(dtrHolidayInMemory("RedBr").ToString).Text = dtrHolidayInMemory("Name").ToString
                            subAddEventToTable(Now, My.Resources.frmHolidaysTA_this_Text & ": " & dtrHolidayInMemory("Name").ToString, My.Resources.ServerMessage_202002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If
                    Else   'If userRow is Nothing... nothing was there to change... something is weird !!!
                    End If

                Case 3  '--- DELETED
                    Dim intHolidayID As Integer = 0, intCounter As Integer = 0
                    For intCounter = 0 To 4 - 1 Step +1
                        ' This decodes the 4-byte little-endian holiday ID as in the other delete
                        ' cases.
                        intHolidayID = intHolidayID + (CInt(arrEventFromServer(6 + intCounter)) << (intCounter * 8))
                    Next
                    Dim dtrHoliday As DataRow = gdtHolidaysTA.Rows.Find(intHolidayID)
                    If Not IsNothing(dtrHoliday) Then
                        'Remove UserNode from parentNode and add event in EventLog
                        '----------------------------------------------------------------------------------------------------------------------------------------------------
                        frmMain.tvUsers.Nodes("T_A").Nodes("HolidaysTA").Nodes(intHolidayID.ToString).Remove()
                        ' The name is logged before Delete, while the row's values can still be
                        ' read.
                        subAddEventToTable(Now, My.Resources.frmHolidaysTA_this_Text & ": " & dtrHoliday("Name").ToString, My.Resources.ServerMessage_202003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        dtrHoliday.Delete()
                    End If

                ' Codes 248 and 252 show their notification on every client, not only on the
                ' sender, unlike Case Else.
                Case 248    'Duplicate Holidays Date
                    Dim frmNotificationNew As frmNotification = New frmNotification(NotificationType.error, My.Resources.DuplicateHolidayDate, NotificationDialogType.OK, False, Nothing)
                    frmNotificationNew.Show()
                Case 252    'Duplicate Holidays Name
                    Dim frmNotificationNew As frmNotification = New frmNotification(NotificationType.error, My.Resources.DuplicateHolidayName, NotificationDialogType.OK, False, Nothing)
                    frmNotificationNew.Show()

                Case Else   '---- Greska pri izvrsavanju komande na serveru
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' For holidays the resource key prefix is "ServerMessage_202", e.g. code 5
                        ' gives "ServerMessage_2025".
                        Dim frmNotificationNew As frmNotification = New frmNotification(NotificationType.error,
                                              My.Resources.ResourceManager.GetString("ServerMessage_202" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        frmNotificationNew.Show()
                    End If

            End Select

            ' Adds and deletes are committed as in the other handlers; the duplicate codes leave
            ' nothing pending.
            gdtHolidaysTA.AcceptChanges()
        Catch exc As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, exc.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub


#End Region

End Class
