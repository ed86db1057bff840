' Applies change messages from the server to this client's in-memory tables of areas, access
' levels, time zones, holidays, departments and operators, and keeps frmMain's tree views and the
' event log in step with them. Each handler reads the shared buffer arrEventFromServer, where byte
' 1 picks the operation. For most operations, bytes 6 and 7 give a payload length, and the payload
' starting at byte 8 is deserialized. Deletes instead carry a four-byte row number at byte 6. Each
' handler commits its table with AcceptChanges, and any exception is written to the event table
' instead of being rethrown.
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

#Region "Area"
    ''' <summary>
    ''' Expects arrEventFromServer to already hold a complete area message. Areas are stored in
    ''' gdtAreas and shown in tvSystem under "Sites", nested beneath the node keyed by the area's
    ''' Site value and keyed themselves by their RedBr text.
    ''' </summary>
    Sub subObrabotiArea()
        Try
            ' The operation code selects the branch: 1 inserts, 2 updates and 3 deletes. Any other
            ' value is treated as a server reply that is shown only to the client that issued the
            ' command.
            Select Case arrEventFromServer(1)
                Case 1 'SINGLE INSERT
                    ' The payload length is a 16-bit little-endian value in bytes 6 and 7. For
                    ' example, bytes 0x2C and 0x01 give 44 + 256 = 300, so bytes 8 through 307 are
                    ' copied. CInt is needed because a shift on a Byte masks the count to 0–7, so
                    ' Byte << 8 would not shift at all.
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    ' VB array bounds are upper indices, so size - 1 gives a buffer of exactly
                    ' inDataRowSize bytes.
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    ' ConstrainedCopy throws if arrEventFromServer holds fewer than 8 +
                    ' inDataRowSize bytes; nothing has been changed yet, and control goes to the
                    ' Catch.
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    ' The row is built against gdtAreas' schema, so it can be added straight to
                    ' that table. A Nothing result skips the insert with no log entry.
                    Dim drNewArea As DataRow = fnDeSerializeAndDeCompressDATAROW(BufferData, gdtAreas)
                    If Not IsNothing(drNewArea) Then
                        ' Rows.Add puts the row in the Added state; the AcceptChanges after the
                        ' Select turns it into Unchanged.
                        gdtAreas.Rows.Add(drNewArea)
                        ' The node key is the RedBr text, which the update and delete branches use
                        ' to find it again. If no site node has the row's Site key, Nodes.Item
                        ' returns Nothing and the Catch is reached after the row was already
                        ' added.
                        frmMain.tvSystem.Nodes.Item("Sites").Nodes.Item(drNewArea.Item("Site").ToString()).Nodes.Add(New TreeNodeHardware(drNewArea.Item("RedBr").ToString, TreeHardware.AreaNode, 0, CInt(drNewArea.Item("RedBr")), drNewArea.Item("Name").ToString))
                        ' ServerMessage_51001, 51002 and 51003 are the insert, update and delete
                        ' texts; the Case Else branch builds other keys under the same 51 prefix.
                        subAddEventToTable(Now, My.Resources.frmFindUser_Area_HeaderText & ": " & drNewArea.Item("Name").ToString, My.Resources.ServerMessage_51001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                    End If
                    Exit Select
                Case 2 'SINGLE UPDATE
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    ' For an update, the deserialized row only carries new values and is never
                    ' added to the table; the stored row is looked up by its RedBr.
                    Dim drChangesArea As DataRow = fnDeSerializeAndDeCompressDATAROW(BufferData, gdtAreas)
                    If Not IsNothing(drChangesArea) Then
                        ' Rows.Find searches the table's primary key, so this lookup relies on
                        ' RedBr being that key. An area this client does not hold is ignored and
                        ' nothing is logged.
                        Dim drArea As DataRow = gdtAreas.Rows.Find(CInt(drChangesArea.Item("RedBr")))
                        If Not (IsNothing(drArea)) Then
                            ' Only Name is copied. A Site value in the payload is not applied, and
                            ' the tree path below is built from the stored row's Site.
                            drArea.Item("Name") = drChangesArea.Item("Name")
                            frmMain.tvSystem.Nodes.Item("Sites").Nodes.Item(drArea.Item("Site").ToString()).Nodes.Item(drArea.Item("RedBr").ToString()).Text = drArea.Item("Name").ToString()
                            subAddEventToTable(Now, My.Resources.frmFindUser_Area_HeaderText & ": " & drArea.Item("Name").ToString, My.Resources.ServerMessage_51002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If
                    End If
                    Exit Select
                Case 3 'SINGLE DELETE
                    ' A delete message carries no row, only the RedBr in bytes 6 to 9, assembled
                    ' little-endian: bytes 05 01 00 00 give 5 + 256 = 261. VB evaluates i * 8
                    ' before the shift.
                    Dim intRedBr As Integer = 0
                    For i As Integer = 0 To 3
                        intRedBr += CInt(arrEventFromServer(i + 6)) << i * 8
                    Next
                    Dim drArea As DataRow = gdtAreas.Rows.Find(intRedBr)
                    If Not (drArea Is Nothing) Then
                        frmMain.tvSystem.Nodes.Item("Sites").Nodes.Item(drArea.Item("Site").ToString()).Nodes.Item(intRedBr.ToString()).Remove()
                        subAddEventToTable(Now, My.Resources.frmFindUser_Area_HeaderText & ": " & drArea.Item("Name").ToString, My.Resources.ServerMessage_51003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        ' Delete comes last because reading Site or Name from a row in the Deleted
                        ' state throws. The row leaves gdtAreas only when AcceptChanges runs
                        ' below.
                        drArea.Delete()
                    End If
                    Exit Select
                Case Else
                    ' The popup appears only on the client whose gintLogin matches the sender of
                    ' the command, so other clients ignore these codes.
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' The resource key is the area prefix followed by the operation code as
                        ' decimal text; for example, code 4 gives "ServerMessage_514".
                        ' ResourceManager.GetString returns Nothing for a key that does not exist.
                        Dim newMessage As frmNotification = New frmNotification(NotificationType.success, My.Resources.ResourceManager.GetString("ServerMessage_51" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        newMessage.Show()
                    End If
            End Select
            ' Commits the pending row states from whichever branch ran: Added rows become
            ' Unchanged, and rows marked by Delete are removed. It is skipped whenever an
            ' exception jumps to the Catch.
            gdtAreas.AcceptChanges()
        Catch ex As Exception
            ' The exception is logged under this method's name with the "Exception" icon and is
            ' not rethrown.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region
#Region "AccessLevel"
    ''' <summary>
    ''' Access levels are stored in gdtAL and shown under the "AccessLevel" node of tvUsers, keyed
    ''' by RedBr. The message layout is the same as for areas, and inserts also update the import
    ''' form.
    ''' </summary>
    Sub subObrabotiAccessLevel()
        Try
            Select Case arrEventFromServer(1)
                Case 1 'SINGLE INSERT
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    Dim drNewAL As DataRow = fnDeSerializeAndDeCompressDATAROW(BufferData, gdtAL)
                    If Not IsNothing(drNewAL) Then
                        gdtAL.Rows.Add(drNewAL)
                        ' Add(key, text, imageKey, selectedImageKey) keys the node by RedBr, so
                        ' the next line can fetch the same node and attach the access-level
                        ' context menu.
                        frmMain.tvUsers.Nodes.Item("AccessLevel").Nodes.Add(drNewAL.Item("RedBr").ToString, drNewAL.Item("Name").ToString, "UserGroup", "UserGroup")
                        frmMain.tvUsers.Nodes.Item("AccessLevel").Nodes.Item(drNewAL.Item("RedBr").ToString).ContextMenuStrip = frmMain.cmsAccessLevel

                        subAddEventToTable(Now, My.Resources.AccessLevels & ": " & drNewAL.Item("Name").ToString, My.Resources.ServerMessage_110001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        ' While frmImport is visible, each grid row whose access-level cell equals
                        ' the new name exactly gets the "added" action text and a green
                        ' background.
                        With frmImport
                            If (.Visible) Then
                                For Each Row As DataGridViewRow In .dgvAccessLevels.Rows
                                    ' Cells are found by column names taken from localized
                                    ' resources. Calling ToString on a cell whose Value is Nothing
                                    ' throws, which ends the handler in the Catch.
                                    If (Row.Cells.Item(My.Resources.AccessLevel).Value.ToString = drNewAL.Item("Name").ToString) Then
                                        Row.Cells.Item(My.Resources.Action).Value = My.Resources.importAction_ADDED
                                        Row.DefaultCellStyle.BackColor = Color.SpringGreen
                                    End If
                                Next
                            End If
                        End With
                    End If
                    Exit Select
                Case 2 'SINGLE UPDATE
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    Dim drChangeAL As DataRow = fnDeSerializeAndDeCompressDATAROW(BufferData, gdtAL)
                    ' Unlike the area update, fields arrive individually: a DBNull in Name, Tabela
                    ' or Floors leaves that stored field unchanged.
                    If Not IsNothing(drChangeAL) Then
                        Dim drAL As DataRow = gdtAL.Rows.Find(CInt(drChangeAL.Item("RedBr")))
                        If Not (IsNothing(drAL)) Then
                            If (Not (IsDBNull(drChangeAL.Item("Name")))) Then
                                drAL.Item("Name") = drChangeAL.Item("Name")
                                ' The tree node is renamed only when a new name arrives, using the
                                ' RedBr key that the insert assigned.
                                frmMain.tvUsers.Nodes.Item("AccessLevel").Nodes.Item(drChangeAL.Item("RedBr").ToString).Text = drChangeAL.Item("Name").ToString
                            End If
                            If Not (IsDBNull(drChangeAL.Item("Tabela"))) Then drAL.Item("Tabela") = drChangeAL.Item("Tabela")
                            If Not (IsDBNull(drChangeAL.Item("Floors"))) Then drAL.Item("Floors") = drChangeAL.Item("Floors")
                            ' If Name was DBNull, its ToString is an empty string, so the log
                            ' entry shows the prefix with no name.
                            subAddEventToTable(Now, My.Resources.AccessLevels & ": " & drChangeAL.Item("Name").ToString, My.Resources.ServerMessage_110002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If
                    End If
                    Exit Select
                Case 3 'SINGLE DELETE
                    ' Reads the same four bytes at offset 6 as the other delete branches.
                    ' BitConverter.ToInt32 uses the machine's byte order, which matches the manual
                    ' little-endian assembly on little-endian hardware.
                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drAL As DataRow = gdtAL.Rows.Find(intRedBr)
                    If Not (drAL Is Nothing) Then
                        frmMain.tvUsers.Nodes.Item("AccessLevel").Nodes.Item(intRedBr.ToString).Remove()
                        subAddEventToTable(Now, My.Resources.AccessLevels & ": " & drAL.Item("Name").ToString, My.Resources.ServerMessage_110003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        ' As with areas, the node removal and the log entry read the row before
                        ' Delete makes its fields unreadable.
                        drAL.Delete()
                    End If
                    Exit Select
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' Replies for access levels use keys built from "ServerMessage_110"
                        ' followed by the operation code.
                        Dim newMessage As frmNotification = New frmNotification(NotificationType.success, My.Resources.ResourceManager.GetString("ServerMessage_110" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        newMessage.Show()
                    End If
            End Select
            gdtAL.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region
#Region "TimeZone"
    ''' <summary>
    ''' Time zones only support a bulk update, whose payload is a whole serialized DataTable rather
    ''' than a single row.
    ''' </summary>
    Sub subObrabotiTimeZones()
        Try
            Select Case arrEventFromServer(1)
                Case 2 'FULL UPDATE
                    ' The same 16-bit length header is used here, so a serialized table can be at
                    ' most 65,535 bytes.
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    ' The table is deserialized without a schema argument, and its rows are
                    ' matched to gdtTZ by RedBr instead of being added.
                    Dim dtChangedTimeZones As DataTable = fnDeSerializeAndDeCompressDATATABLE(BufferData)
                    If Not IsNothing(dtChangedTimeZones) Then
                        For Each drChangedTimeZone As DataRow In dtChangedTimeZones.Rows
                            ' Incoming rows with no matching RedBr in gdtTZ are skipped, so this
                            ' message cannot add time zones. Matched pairs go to
                            ' fnHasChangesInDATAROW_GetChanges with the stored row first, and its
                            ' return value is not used.
                            Dim drOrigianlTimeZone As DataRow = gdtTZ.Rows.Find(CInt(drChangedTimeZone.Item("RedBr")))
                            If Not IsNothing(drOrigianlTimeZone) Then
                                fnHasChangesInDATAROW_GetChanges(drOrigianlTimeZone, drChangedTimeZone)
                            End If
                        Next
                    End If
                    ' The log entry is written even when deserialization returned Nothing and no
                    ' row was touched.
                    subAddEventToTable(Now, My.Resources.TimeZones, My.Resources.ServerMessage_100002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                    Exit Select
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' Replies for time zones use keys built from "ServerMessage_100" followed
                        ' by the operation code.
                        Dim newMessage As frmNotification = New frmNotification(NotificationType.success, My.Resources.ResourceManager.GetString("ServerMessage_100" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        newMessage.Show()
                    End If
            End Select
            ' Commits whatever changes the loop made to gdtTZ rows, so those rows no longer show
            ' as modified.
            gdtTZ.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region
#Region "Holiday"
    ''' <summary>
    ''' Holidays follow the same bulk-update-only scheme as time zones, against gdtHolidays, with
    ''' reply keys under "ServerMessage_101".
    ''' </summary>
    Sub subObrabotiHolidays()
        Try
            Select Case arrEventFromServer(1)
                Case 2 'FULL UPDATE
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    Dim dtChangedHolidays As DataTable = fnDeSerializeAndDeCompressDATATABLE(BufferData)
                    If Not IsNothing(dtChangedHolidays) Then
                        For Each drChangedHoliday As DataRow In dtChangedHolidays.Rows
                            ' CInt throws on a DBNull RedBr, which stops the loop partway and
                            ' skips the AcceptChanges below for rows that were already processed.
                            Dim drOrigianlHoliday As DataRow = gdtHolidays.Rows.Find(CInt(drChangedHoliday.Item("RedBr")))
                            If Not IsNothing(drOrigianlHoliday) Then
                                fnHasChangesInDATAROW_GetChanges(drOrigianlHoliday, drChangedHoliday)
                            End If
                        Next
                    End If
                    ' As with time zones, the log entry does not depend on whether any holiday row
                    ' matched.
                    subAddEventToTable(Now, My.Resources.Holidays, My.Resources.ServerMessage_101002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                    Exit Select
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        Dim newMessage As frmNotification = New frmNotification(NotificationType.success, My.Resources.ResourceManager.GetString("ServerMessage_101" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        newMessage.Show()
                    End If
            End Select
            ' Commits any edits made to gdtHolidays rows during the loop.
            gdtHolidays.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region
#Region "Department"
    ''' <summary>
    ''' Departments are stored in gdtDepartments and shown under the "Departments" node of tvUsers,
    ''' keyed by RedBr. Inserts also mark matching rows in the import form's department grid.
    ''' </summary>
    Sub subObrabotiDepartment()
        Try

            Select Case arrEventFromServer(1)
                Case 1 'SINGLE INSERT
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    ' A Nothing result from deserialization skips the insert and writes no log
                    ' entry.
                    Dim drNewDepartment As DataRow = fnDeSerializeAndDeCompressDATAROW(BufferData, gdtDepartments)
                    If Not IsNothing(drNewDepartment) Then
                        gdtDepartments.Rows.Add(drNewDepartment)

                        ' The RedBr key lets the next line find the node to attach cmsDepartment,
                        ' and lets the update and delete branches locate it later.
                        frmMain.tvUsers.Nodes.Item("Departments").Nodes.Add(drNewDepartment.Item("RedBr").ToString, drNewDepartment.Item("Name").ToString, "Department", "Department")
                        frmMain.tvUsers.Nodes.Item("Departments").Nodes.Item(drNewDepartment.Item("RedBr").ToString).ContextMenuStrip = frmMain.cmsDepartment
                        subAddEventToTable(Now, My.Resources.Departments & ": " & drNewDepartment.Item("Name").ToString, My.Resources.ServerMessage_120001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        With frmImport
                            If (.Visible) Then
                                For Each Row As DataGridViewRow In .dgvDepartments.Rows
                                    ' The department grid's column is found under the
                                    ' frmUsers_lblDepartment_Text resource text, and names are
                                    ' compared as exact strings.
                                    If (Row.Cells.Item(My.Resources.frmUsers_lblDepartment_Text).Value.ToString = drNewDepartment.Item("Name").ToString) Then
                                        Row.Cells.Item(My.Resources.Action).Value = My.Resources.importAction_ADDED
                                        Row.DefaultCellStyle.BackColor = Color.SpringGreen
                                    End If
                                Next
                            End If
                        End With
                    End If
                    Exit Select
                Case 2 'SINGLE UPDATE
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    Dim drChangesDepartment As DataRow = fnDeSerializeAndDeCompressDATAROW(BufferData, gdtDepartments)
                    If Not IsNothing(drChangesDepartment) Then
                        ' The stored department is found through the primary key. Only its Name is
                        ' copied, and the node is located by the incoming RedBr, which equals the
                        ' stored key because Find matched on it.
                        Dim drDepartment As DataRow = gdtDepartments.Rows.Find(CInt(drChangesDepartment.Item("RedBr")))
                        If Not (IsNothing(drDepartment)) Then
                            drDepartment.Item("Name") = drChangesDepartment.Item("Name")
                            frmMain.tvUsers.Nodes.Item("Departments").Nodes.Item(drChangesDepartment.Item("RedBr").ToString).Text = drChangesDepartment.Item("Name").ToString
                            subAddEventToTable(Now, My.Resources.Departments & ": " & drChangesDepartment.Item("Name").ToString, My.Resources.ServerMessage_120002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If
                    End If
                    Exit Select
                Case 3 'SINGLE DELETE
                    Dim intRedBr As Integer = 0
                    For i As Integer = 0 To 3
                        ' Same little-endian assembly of bytes 6 to 9 as in the area delete.
                        intRedBr += CInt(arrEventFromServer(i + 6)) << i * 8
                    Next
                    Dim drDepartment As DataRow = gdtDepartments.Rows.Find(intRedBr)
                    If Not (drDepartment Is Nothing) Then
                        frmMain.tvUsers.Nodes.Item("Departments").Nodes.Item(intRedBr.ToString).Remove()
                        subAddEventToTable(Now, My.Resources.Departments & ": " & drDepartment.Item("Name").ToString, My.Resources.ServerMessage_120003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        ' Delete stays after the node removal and log entry, which both need the
                        ' row's fields.
                        drDepartment.Delete()
                    End If
                    Exit Select
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' Replies for departments use keys built from "ServerMessage_120" followed
                        ' by the operation code.
                        Dim newMessage As frmNotification = New frmNotification(NotificationType.success, My.Resources.ResourceManager.GetString("ServerMessage_120" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        newMessage.Show()
                    End If
            End Select
            ' Commits the insert, update or delete made above, and is skipped if an exception
            ' occurred.
            gdtDepartments.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region
#Region "Operator"
    ''' <summary>
    ''' Operators are stored in gdtOperators and shown under the "Operators" node of tvUsers, keyed
    ''' by RedBr. There is no import-form handling for operators.
    ''' </summary>
    Sub subObrabotiOperator()
        Try
            Select Case arrEventFromServer(1)
                Case 1 'SINGLE INSERT
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    Dim drNewOperator As DataRow = fnDeSerializeAndDeCompressDATAROW(BufferData, gdtOperators)

                    ' A Nothing row from deserialization means no table, tree or log change for
                    ' this message.
                    If Not IsNothing(drNewOperator) Then
                        gdtOperators.Rows.Add(drNewOperator)
                        frmMain.tvUsers.Nodes.Item("Operators").Nodes.Add(drNewOperator.Item("RedBr").ToString, drNewOperator.Item("Name").ToString, "Operator", "Operator")
                        frmMain.tvUsers.Nodes.Item("Operators").Nodes.Item(drNewOperator.Item("RedBr").ToString).ContextMenuStrip = frmMain.cmsOperator
                        subAddEventToTable(Now, My.Resources.Operators & ": " & drNewOperator.Item("Name").ToString, My.Resources.ServerMessage_130001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                    End If
                    Exit Select
                Case 2 'SINGLE UPDATE
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim BufferData((inDataRowSize - 1)) As Byte
                    System.Array.ConstrainedCopy(arrEventFromServer, 8, BufferData, 0, inDataRowSize)
                    Dim drChangesOperator As DataRow = fnDeSerializeAndDeCompressDATAROW(BufferData, gdtOperators)
                    If Not IsNothing(drChangesOperator) Then
                        Dim drOperator As DataRow = gdtOperators.Rows.Find(CInt(drChangesOperator.Item("RedBr")))
                        If Not (IsNothing(drOperator)) Then
                            ' Unlike the area and department updates, operator updates go through
                            ' fnHasChangesInDATAROW_GetChanges with the stored row first. The node
                            ' text and the log entry are then read from the stored row, so they
                            ' show whatever that call left in it.
                            fnHasChangesInDATAROW_GetChanges(drOperator, drChangesOperator)
                            frmMain.tvUsers.Nodes.Item("Operators").Nodes.Item(drOperator.Item("RedBr").ToString).Text = drOperator.Item("Name").ToString
                            subAddEventToTable(Now, My.Resources.Operators & ": " & drOperator.Item("Name").ToString, My.Resources.ServerMessage_130002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If
                    End If
                    Exit Select
                Case 3 'SINGLE DELETE
                    Dim intRedBr As Integer = 0
                    For i As Integer = 0 To 3
                        ' RedBr is rebuilt from bytes 6 to 9 in little-endian order, as in the
                        ' other delete branches.
                        intRedBr += CInt(arrEventFromServer(i + 6)) << i * 8
                    Next
                    Dim drOperator As DataRow = gdtOperators.Rows.Find(intRedBr)
                    If Not (drOperator Is Nothing) Then
                        frmMain.tvUsers.Nodes.Item("Operators").Nodes.Item(intRedBr.ToString).Remove()
                        subAddEventToTable(Now, My.Resources.Operators & ": " & drOperator.Item("Name").ToString, My.Resources.ServerMessage_130003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        ' Delete runs only after Name has been read for the log entry.
                        drOperator.Delete()
                    End If
                    Exit Select
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' Replies for operators use keys built from "ServerMessage_130" followed
                        ' by the operation code.
                        Dim newMessage As frmNotification = New frmNotification(NotificationType.success, My.Resources.ResourceManager.GetString("ServerMessage_130" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        newMessage.Show()
                    End If
            End Select
            ' Physically removes deleted operator rows and settles inserts and updates; this is
            ' not reached after an exception.
            gdtOperators.AcceptChanges()
        Catch ex As Exception
            ' As in the other handlers, the error is logged with this method's name and the form's
            ' name, and processing of this message stops.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

#End Region


End Class
