Imports System.IO

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles user-related commands from client intClient, using the shared receive buffer
    ''' garrCommandFromClient. Byte 1 of the buffer selects the operation and the later bytes carry
    ''' its arguments. Most branches build a reply or event in the shared glistMessageForClient
    ''' before sending it.
    ''' </summary>
    Friend Sub subObrabotiUser(intClient As Integer)
        Try
            Dim i As Integer
            ' Taken once so that LastChange and the Users table change date written in the same
            ' command carry the same timestamp.
            Dim dblNow As Double = Now.ToOADate

            ' Byte 1 is the operation code. Any other value falls through the Select and does
            ' nothing.
            Select Case garrCommandFromClient(1)

                ' Edit user. The client sends a serialized row where a column left DBNull is read
                ' as "not changed", so each flag below tests only for a non-null value in the
                ' incoming row.
                Case &H2

                    '////////////////////////////////////////////////////////////////////////////////////////////////
                    '///////////  Edit User
                    '////////////////////////////////////////////////////////////////////////////////////////////////
                    Dim intLengthOfData As Integer = garrCommandFromClient(2) + (CInt(garrCommandFromClient(3)) << 8)
                    ' The data length is a little-endian 16-bit value in bytes 2 and 3 (for
                    ' example 0x2C, 0x01 gives 300). For the web operator the real operator number
                    ' is an Int32 stored right after the data, at offset 4 plus the length, so
                    ' with 300 data bytes it is read from bytes 304 to 307.
                    If gintClientWhoSentCommand_Operator = gintWebOperator Then
                        ' WEB client => get operator from data
                        gintClientWhoSentCommand_Operator = BitConverter.ToInt32(garrCommandFromClient, 4 + intLengthOfData)
                    End If
                    ' New Byte(n - 1) allocates exactly n bytes. ConstrainedCopy then throws if
                    ' the buffer holds fewer than 4 + n bytes, which ends the handler in the
                    ' Catch.
                    Dim arr As Byte() = New Byte(intLengthOfData - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 4, arr, 0, intLengthOfData)

                    Dim row As DataRow
                    ' The row is rebuilt against the gdtUsers schema so that column names and
                    ' types match the stored users.
                    row = fnDeSerializeAndDeCompressDATAROW(arr, gdtUsers)
                    ' A row that cannot be deserialized, or an unknown RedBr below, ends the edit
                    ' silently, with no database write and no event.
                    If Not IsNothing(row) Then
                        Dim intRedBr As Integer = row("RedBr")
                        ' Rows.Find looks the row up by the table's primary key, which is the
                        ' RedBr taken from the incoming row.
                        Dim drUser As DataRow = gdtUsers.Rows.Find(intRedBr)

                        If Not IsNothing(drUser) Then

                            ' Read before the changes are merged, so the 90002 event and the
                            ' ID-change text carry the name as it was before the edit.
                            Dim strUserName As String = drUser("Name").ToString

                            '' if change Name
                            Dim blnChangeKewwords As Boolean = (
                                Not IsDBNull(row("APB")) OrElse
                                Not IsDBNull(row("FO"))
                                )

                            '' if change AccessLevel or Stop Start
                            Dim blnChangeKewwords2 As Boolean = (
                                Not IsDBNull(row("AccessLevel")) OrElse
                                Not IsDBNull(row("Start")) OrElse
                                Not IsDBNull(row("Stop"))
                                )

                            '' if change ID
                            Dim blnChange_w_ID As Boolean = (
                                Not IsDBNull(row("ID")) OrElse
                                (Not IsDBNull(row("ID_type")) AndAlso (CByte(row("ID_type")) = 8 OrElse CByte(drUser("ID_type")) = 8))
                                )

                            '' if change ID1
                            Dim blnChange_w_ID1 As Boolean = (
                                Not IsDBNull(row("ID1")) OrElse
                                (Not IsDBNull(row("ID_type1")) AndAlso (CByte(row("ID_type1")) = 8 OrElse CByte(drUser("ID_type1")) = 8))
                                )

                            '' if change ID2
                            Dim blnChange_w_ID2 As Boolean = (
                                Not IsDBNull(row("ID2")) OrElse
                                (Not IsDBNull(row("ID_type2")) AndAlso (CByte(row("ID_type2")) = 8 OrElse CByte(drUser("ID_type2")) = 8))
                                )

                            '' if change ID3
                            Dim blnChange_w_ID3 As Boolean = (
                                Not IsDBNull(row("ID3")) OrElse
                                (Not IsDBNull(row("ID_type3")) AndAlso (CByte(row("ID_type3")) = 8 OrElse CByte(drUser("ID_type3")) = 8))
                                )

                            '' if change Keycode
                            Dim blnChangedKeyCode As Boolean = Not IsDBNull(row("Key_Code"))

                            ' The old IDs must be captured before the merge call below, because
                            ' afterwards drUser holds the new values and the event text prints
                            ' them as old>new. ID1 to ID3 are read only when their flag is set, so
                            ' an unchanged slot stays 0, and the later checks treat 0 as "nothing
                            ' to remove".
                            Dim uintOldID As UInteger = drUser("ID")
                            Dim uintOldID1 As UInteger
                            If blnChange_w_ID1 Then uintOldID1 = drUser("ID1")
                            Dim uintOldID2 As UInteger
                            If blnChange_w_ID2 Then uintOldID2 = drUser("ID2")
                            Dim uintOldID3 As UInteger
                            If blnChange_w_ID3 Then uintOldID3 = drUser("ID3")

                            ' Merges the edited columns from row into drUser. The code after this
                            ' reads drUser as already holding the new values.
                            fnHasChangesInDATAROW_GetChanges(drUser, row)

                            ' LastChange is stamped before subDatabaseUpdate so the saved row
                            ' carries the edit time.
                            drUser("LastChange") = dblNow
                            subDatabaseUpdate(gdtUsers, gaccdaUsers, gsqldaUsers)

                            ' Event 90002 records the edit under the user's pre-edit name and the
                            ' sending operator's name. If gdtOperators has no such operator, Find
                            ' returns Nothing, the name lookup throws, and the Catch logs it. The
                            ' database save above has already happened at that point.
                            subWriteSistemEvent(intRedBr, 90002, gintClientWhoSentCommand_Operator, strUserName, gdtOperators.Rows.Find(gintClientWhoSentCommand_Operator)("Name").ToString)


                            '// take Foto
                            If Not IsDBNull(row("Foto")) Then
                                ' The photo arrives as a byte array inside the row and is written
                                ' to a file keyed by the user's RedBr.
                                Dim bt = CType(row("Foto"), Byte())
                                subSaveFotoToFile(bt, CInt(row("RedBr")))
                            End If

                            '' izmena ID
                            If blnChange_w_ID OrElse blnChange_w_ID1 OrElse blnChange_w_ID2 OrElse blnChange_w_ID3 Then

                                ' Keeps only the first 28 characters of the name, so a
                                ' 35-character name loses its last 7 before the old>new pairs are
                                ' appended.
                                If strUserName.Length > 28 Then
                                    strUserName = strUserName.Remove(28, strUserName.Length - 28)
                                End If

                                ' Builds text such as Name|1234>5678 when only ID changed. A pair
                                ' is added for each changed slot, in the order ID, ID1, ID2, ID3.
                                Dim strEvent As String = strUserName

                                If blnChange_w_ID Then strEvent &= "|" & uintOldID.ToString & ">" & drUser("ID").ToString
                                If blnChange_w_ID1 Then strEvent &= "|" & uintOldID1.ToString & ">" & drUser("ID1").ToString
                                If blnChange_w_ID2 Then strEvent &= "|" & uintOldID2.ToString & ">" & drUser("ID2").ToString
                                If blnChange_w_ID3 Then strEvent &= "|" & uintOldID3.ToString & ">" & drUser("ID3").ToString

                                subWriteSistemEvent(intRedBr, 90004, gintClientWhoSentCommand_Operator, strEvent, gdtOperators.Rows.Find(gintClientWhoSentCommand_Operator)("Name").ToString)

                            End If

                            ' Records the new change time of the Users table in memory and then
                            ' persists all table dates to file.
                            garrTablesDate(enumTableNames.Users) = dblNow
                            fnWriteTableChangeDateToFile()

                            ' TUser is a shared field. It is set before any RemoveAll here because
                            ' the predicate FindTaskByID_or_User receives only each list item.
                            TUser = drUser("RedBr")

                            ' Controller updates are queued when the name keys, access level,
                            ' start or stop, any ID slot, or the key code changed.
                            If blnChangeKewwords2 OrElse
                                blnChange_w_ID OrElse blnChange_w_ID1 OrElse blnChange_w_ID2 OrElse blnChange_w_ID3 OrElse
                                blnChangedKeyCode OrElse blnChangeKewwords Then

                                '// remove eventual pending tasks
                                If blnChange_w_ID Then
                                    ' TID is likewise set before each RemoveAll so the predicate
                                    ' has the old ID to work from. Queued tasks are dropped before
                                    ' new ones are added, so stale work is not sent to the
                                    ' devices.
                                    TID = uintOldID
                                    listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                                End If
                                ' AndAlso with a UInteger tests for non-zero, so an ID slot that
                                ' was empty before the edit queues no removal and no delete.
                                If blnChange_w_ID1 AndAlso uintOldID1 Then
                                    TID = uintOldID1
                                    listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                                End If
                                If blnChange_w_ID2 AndAlso uintOldID2 Then
                                    TID = uintOldID2
                                    listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                                End If
                                If blnChange_w_ID3 AndAlso uintOldID3 Then
                                    TID = uintOldID3
                                    listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                                End If

                                ' For each controller, a task 2 (delete) is queued for every
                                ' changed old ID, then one task 1 for the user's RedBr. With 3
                                ' controllers, ID and ID2 changed and a non-zero old ID2, that
                                ' gives 3 × (2 + 1) = 9 entries. The primary old ID is queued even
                                ' when it is 0.
                                For Each rowControler As DataRow In gdtControlers.Rows

                                    '// if deleting - "soft" deleting
                                    If blnChange_w_ID Then
                                        ' Task 2 carries the old card or ID value, not the user
                                        ' RedBr.
                                        Dim update As New stPendingUpdate
                                        update.Controller_or_Reader = rowControler("RedBr")
                                        update.Task = 2
                                        update.User_or_ID = uintOldID
                                        listPendingUpdates.Add(update)
                                    End If
                                    If blnChange_w_ID1 AndAlso uintOldID1 Then
                                        Dim update As New stPendingUpdate
                                        update.Controller_or_Reader = rowControler("RedBr")
                                        update.Task = 2
                                        update.User_or_ID = uintOldID1
                                        listPendingUpdates.Add(update)
                                    End If
                                    If blnChange_w_ID2 AndAlso uintOldID2 Then
                                        Dim update As New stPendingUpdate
                                        update.Controller_or_Reader = rowControler("RedBr")
                                        update.Task = 2
                                        update.User_or_ID = uintOldID2
                                        listPendingUpdates.Add(update)
                                    End If
                                    If blnChange_w_ID3 AndAlso uintOldID3 Then
                                        Dim update As New stPendingUpdate
                                        update.Controller_or_Reader = rowControler("RedBr")
                                        update.Task = 2
                                        update.User_or_ID = uintOldID3
                                        listPendingUpdates.Add(update)
                                    End If

                                    ' Task 1 carries the user's RedBr and is queued for every
                                    ' controller whenever this block runs, even if only keywords
                                    ' changed.
                                    Dim pendUpdate As New stPendingUpdate
                                    pendUpdate.Controller_or_Reader = rowControler("RedBr")
                                    pendUpdate.Task = 1
                                    pendUpdate.User_or_ID = TUser
                                    listPendingUpdates.Add(pendUpdate)
                                Next
                            End If

                            ' provera dali ima nekoja fotos
                            Dim blnFoto As Boolean
                            ' Scans the photo columns F0 to F9 and stops at the first non-null
                            ' one. One photo is enough to trigger the reader updates below.
                            For i = 0 To 9
                                If Not IsDBNull(row("F" & i.ToString)) Then
                                    blnFoto = True
                                    Exit For
                                End If
                            Next

                            '' if change ID, E(ncription), F(oto)
                            If blnChange_w_ID OrElse blnChangedKeyCode OrElse blnFoto OrElse blnChangeKewwords2 Then

                                ' Only readers that pass fnIsBiometryNOT_FOC get tasks. Task 101
                                ' removes data under the old primary ID and task 100 sends the
                                ' user's RedBr.
                                For Each rowReader As DataRow In gdtReaders.Rows

                                    '// za biometro
                                    If fnIsBiometryNOT_FOC(rowReader("Type")) Then

                                        If blnChange_w_ID Then
                                            Dim update As New stPendingUpdate
                                            update.Controller_or_Reader = rowReader("RedBr")
                                            update.Task = 101
                                            update.User_or_ID = uintOldID
                                            listPendingUpdates.Add(update)
                                        End If

                                        Dim pendUpdate As New stPendingUpdate
                                        pendUpdate.Controller_or_Reader = rowReader("RedBr")
                                        pendUpdate.Task = 100
                                        pendUpdate.User_or_ID = TUser

                                        listPendingUpdates.Add(pendUpdate)
                                    End If

                                Next

                            End If

                            '' EVENT
                            With glistMessageForClient
                                ' The event layout is 115, operation type 2, the operator as a
                                ' 4-byte little-endian Int32, a 2-byte length, then the compressed
                                ' row.
                                .Clear()
                                .Add(115)
                                .Add(2) ' TYPE
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            End With

                            ' The row that is sent is the incoming change row, not the merged
                            ' drUser, so clients receive only the columns that were changed.
                            arr = fnSerializeAndCompressDATAROW(row)

                            ' Only the low 16 bits of the length are written, low byte first. A
                            ' 300-byte payload is sent as 44, 1.
                            i = arr.Count
                            glistMessageForClient.Add(CByte(i And 255))
                            glistMessageForClient.Add(CByte((i >> 8) And 255))

                            glistMessageForClient.AddRange(arr)

                            ' Every connected client gets the edit event, including the sender.
                            subSendEventToAllClients()
                        End If
                    End If


                ' Add user. The buffer framing is the same as for the edit: a 16-bit length, the
                ' row data from byte 4, and for the web operator an Int32 after the data.
                Case &H1

                    '////////////////////////////////////////////////////////////////////////////////////////////////
                    '///////////  Add User(s)
                    '////////////////////////////////////////////////////////////////////////////////////////////////
                    Dim intLengthOfData As Integer = garrCommandFromClient(2) + (CInt(garrCommandFromClient(3)) << 8)
                    If gintClientWhoSentCommand_Operator = gintWebOperator Then
                        ' WEB client => get operator from data
                        gintClientWhoSentCommand_Operator = BitConverter.ToInt32(garrCommandFromClient, 4 + intLengthOfData)
                    End If
                    ' The copy has the same length rules as the edit branch: exactly
                    ' intLengthOfData bytes, and it throws if the buffer is shorter.
                    Dim arr As Byte() = New Byte(intLengthOfData - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 4, arr, 0, intLengthOfData)

                    Dim rowUser As DataRow
                    ' The new user arrives as a complete serialized row in the gdtUsers schema.
                    rowUser = fnDeSerializeAndDeCompressDATAROW(arr, gdtUsers)

                    ' When deserialization fails the add is skipped silently, with no reply.
                    If Not IsNothing(rowUser) Then

                        ' The name is kept so the row can be found again after saving.
                        Dim strUserName As String = rowUser("Name").ToString
                        ' Rejects duplicates by name or primary ID. Single quotes are doubled for
                        ' the filter syntax, so O'Neil is matched as 'O''Neil'. When a match
                        ' exists, nothing is added and no event is sent.
                        Dim RowExists As DataRow = gdtUsers.Select("Name = '" & strUserName.Replace("'", "''") & "' OR ID = " & CUInt(rowUser("ID")).ToString).FirstOrDefault
                        If IsNothing(RowExists) Then
                            ' RedBr is reset to 0 before the row is added, so the client's value
                            ' is not used as the key.
                            rowUser("RedBr") = 0
                            rowUser("LastChange") = dblNow

                            ' The deserialized row is added to gdtUsers as it is.
                            gdtUsers.Rows.Add(rowUser)

                            ' Writes the new row through the Access or SQL data adapter passed in.
                            subDatabaseUpdate(gdtUsers, gaccdaUsers, gsqldaUsers)

                            ' Stamps the Users table with the add time and writes the table dates
                            ' to file.
                            garrTablesDate(enumTableNames.Users) = dblNow
                            fnWriteTableChangeDateToFile()

                            ' Looks the row up again by name to get the RedBr the table holds
                            ' after the save. Because duplicate names were rejected above, the
                            ' name identifies this row.
                            rowUser = gdtUsers.Select("Name = '" & strUserName.Replace("'", "''") & "'").FirstOrDefault

                            ' A failed lookup skips the event, the photo, the device tasks and the
                            ' client notification. The row stays saved.
                            If Not IsNothing(rowUser) Then

                                ' Event 90001 records the new user under its stored RedBr.
                                subWriteSistemEvent(CInt(rowUser("RedBr")), 90001, gintClientWhoSentCommand_Operator, rowUser("Name").ToString, gdtOperators.Rows.Find(gintClientWhoSentCommand_Operator)("Name").ToString)

                                '// take Foto
                                If Not IsDBNull(rowUser("Foto")) Then
                                    ' Saves the photo bytes to a file keyed by the RedBr from the
                                    ' saved row.
                                    Dim bt = CType(rowUser("Foto"), Byte())
                                    subSaveFotoToFile(bt, CInt(rowUser("RedBr")))
                                End If


                                ' Each controller gets one task 1 carrying the new user's RedBr.
                                TUser = rowUser("RedBr")    ' za addeq vo MTable

                                ' add new user uput
                                For Each rowControler As DataRow In gdtControlers.Rows

                                    ' The Controller_or_Reader field holds the controller's RedBr.
                                    Dim update As New stPendingUpdate
                                    update.Controller_or_Reader = rowControler("RedBr")
                                    update.Task = 1
                                    update.User_or_ID = TUser

                                    listPendingUpdates.Add(update)

                                Next

                                ' provera dali se menuvale nekoja fotos
                                For i = 0 To 9
                                    ' Any non-null F0 to F9 column queues one task 100 per
                                    ' biometric reader. Exit For stops the scan so the tasks are
                                    ' added only once, however many photos there are.
                                    If Not IsDBNull(rowUser("F" & i.ToString)) Then ' nova foto

                                        ' add new foto uput
                                        For Each rowReader As DataRow In gdtReaders.Rows

                                            '// ova se odnesuva samo na biometrija
                                            If fnIsBiometryNOT_FOC(rowReader("Type")) Then
                                                ' This queues only uploads for biometric readers; a
                                                ' new user needs no removal task.
                                                Dim update As New stPendingUpdate
                                                update.Controller_or_Reader = rowReader("RedBr")
                                                update.Task = 100
                                                update.User_or_ID = TUser
                                                listPendingUpdates.Add(update)
                                            End If

                                        Next
                                        ' Ends the scan of photo columns after the first photo
                                        ' found.
                                        Exit For
                                    End If
                                Next

                                '' "EVENT"
                                With glistMessageForClient
                                    ' The event uses the same layout as the edit event but with
                                    ' type 1, and it carries the full saved row.
                                    .Clear()
                                    .Add(115)
                                    .Add(1) ' TYPE
                                    .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                End With

                                ' Serializes the saved row, which includes its new RedBr, not the
                                ' row the client sent.
                                arr = fnSerializeAndCompressDATAROW(rowUser)

                                ' Only the low 16 bits of the length are sent, low byte first.
                                i = arr.Count
                                glistMessageForClient.Add(CByte(i And 255))
                                glistMessageForClient.Add(CByte((i >> 8) And 255))

                                glistMessageForClient.AddRange(arr)

                                ' Broadcasts the new user to all connected clients.
                                subSendEventToAllClients()

                            End If

                        End If

                    End If

                ' Remove user. The RedBr is an Int32 at byte 2, and the web operator's number is
                ' an Int32 at byte 6.
                Case &H3

                    '////////////////////////////////////////////////////////////////////////////////////////////////
                    '///////////  Remove User(s)
                    '////////////////////////////////////////////////////////////////////////////////////////////////
                    If gintClientWhoSentCommand_Operator = gintWebOperator Then
                        ' WEB client => get operator from data
                        gintClientWhoSentCommand_Operator = BitConverter.ToInt32(garrCommandFromClient, 6)
                    End If

                    '// delete row
                    Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' The user is looked up by primary key. An unknown RedBr does nothing and
                    ' sends no reply.
                    Dim rowUser = gdtUsers.Rows.Find(intRedBr)
                    If Not IsNothing(rowUser) Then

                        ' All four IDs and the name are read before Delete, because the values of
                        ' a deleted DataRow can no longer be read.
                        Dim uintID As UInteger = rowUser("ID")
                        Dim uintID1 As UInteger = rowUser("ID1")
                        Dim uintID2 As UInteger = rowUser("ID2")
                        Dim uintID3 As UInteger = rowUser("ID3")

                        ' TUser is set before RemoveAll below so that queued tasks for this user
                        ' can be dropped.
                        TUser = CUInt(rowUser("RedBr"))

                        Dim strUserName As String = rowUser("Name").ToString

                        ' Marks the row deleted. The database row is removed by the
                        ' subDatabaseUpdate call that follows.
                        rowUser.Delete()

                        subDatabaseUpdate(gdtUsers, gaccdaUsers, gsqldaUsers)

                        ' Event 90003 records the removal using the name captured before Delete.
                        subWriteSistemEvent(intRedBr, 90003, gintClientWhoSentCommand_Operator, strUserName, gdtOperators.Rows.Find(gintClientWhoSentCommand_Operator)("Name").ToString)

                        ' remove eventual pending tasks
                        listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)

                        ' Each controller gets a task 2 for the primary ID, whatever its value,
                        ' plus one for each of ID1 to ID3 that is non-zero.
                        For Each rowControler As DataRow In gdtControlers.Rows

                            '// treba da se brie
                            Dim update As New stPendingUpdate
                            ' The Controller_or_Reader field holds the controller's RedBr.
                            update.Controller_or_Reader = rowControler("RedBr")
                            update.Task = 2
                            update.User_or_ID = uintID
                            listPendingUpdates.Add(update)

                            ' CBool on a UInteger is True for any non-zero value, so empty ID
                            ' slots are skipped.
                            If CBool(uintID1) Then
                                Dim updateID1 As New stPendingUpdate
                                updateID1.Controller_or_Reader = rowControler("RedBr")
                                updateID1.Task = 2
                                updateID1.User_or_ID = uintID1
                                listPendingUpdates.Add(updateID1)
                            End If
                            If CBool(uintID2) Then
                                Dim updateID2 As New stPendingUpdate
                                updateID2.Controller_or_Reader = rowControler("RedBr")
                                updateID2.Task = 2
                                updateID2.User_or_ID = uintID2
                                listPendingUpdates.Add(updateID2)
                            End If
                            If CBool(uintID3) Then
                                Dim updateID3 As New stPendingUpdate
                                updateID3.Controller_or_Reader = rowControler("RedBr")
                                updateID3.Task = 2
                                updateID3.User_or_ID = uintID3
                                listPendingUpdates.Add(updateID3)
                            End If

                        Next

                        ' Biometric readers get task 101 for the primary ID only. ID1 to ID3 are
                        ' not sent to readers.
                        For Each rowReader As DataRow In gdtReaders.Rows

                            '// ova se odnesuva samo na biometrija
                            If fnIsBiometryNOT_FOC(rowReader("Type")) Then
                                ' Task 101 carries the primary ID read before Delete.
                                Dim update1 As New stPendingUpdate
                                update1.Controller_or_Reader = rowReader("RedBr")
                                update1.Task = 101 ' delete user foto
                                update1.User_or_ID = uintID
                                listPendingUpdates.Add(update1)

                            End If

                        Next

                        '// Event
                        With glistMessageForClient
                            ' The removal event carries only the type 3, the operator and the
                            ' removed RedBr. There is no row payload.
                            .Clear()
                            .Add(115)
                            .Add(3) ' TYPE
                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(intRedBr))
                        End With

                        ' Broadcasts the removal to all connected clients.
                        subSendEventToAllClients()

                    End If

                ' Returns the text log of one controller, given by its RedBr at byte 2. The log
                ' lives in TextLogs\RedBr.txt under the application folder.
                Case &H57
                    Dim intControlerRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' Stays an empty string when the file does not exist.
                    Dim text As String = ""
                    ' read textlog file
                    If File.Exists(My.Application.Info.DirectoryPath & "\TextLogs\" & intControlerRedBr.ToString & ".txt") Then
                        ' The file is read as UTF-8, the same encoding the append branch writes.
                        text = File.ReadAllText(My.Application.Info.DirectoryPath & "\TextLogs\" & intControlerRedBr.ToString & ".txt", System.Text.Encoding.UTF8)

                    End If
                    ' The reply is 115, 88, the operator, the controller RedBr, then an Int32 byte
                    ' count and the UTF-8 text.
                    With glistMessageForClient
                        .Clear()
                        .Add(115)
                        .Add(CByte(88))
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        .AddRange(BitConverter.GetBytes(intControlerRedBr))
                        If text <> "" Then
                            Dim arr As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
                            .AddRange(BitConverter.GetBytes(arr.Length))
                            .AddRange(arr)
                        Else
                            ' A missing or empty log is sent as four zero bytes, which is a length
                            ' of 0 with no text.
                            .AddRange(New Byte(3) {})
                        End If
                    End With
                    ' The reply goes only to the client that asked.
                    subSendEventToClient(intClient)


                ' Adds a note to a controller's log. The controller RedBr is at byte 2, the text's
                ' byte length at byte 6, and the UTF-8 text starts at byte 10.
                Case &H58
                    Dim intControlerRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim intLen As Integer = BitConverter.ToInt32(garrCommandFromClient, 6)
                    ' A length of 0 gives an empty array and an empty message. A length larger
                    ' than the buffer holds makes ConstrainedCopy throw.
                    Dim arrBytes = New Byte(intLen - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 10, arrBytes, 0, arrBytes.Length)
                    Dim strNewMessage As String = System.Text.Encoding.UTF8.GetString(arrBytes)
                    ' Stays empty when the controller has no log file yet, so the new note becomes
                    ' the whole file.
                    Dim text As String = ""
                    ' read textlog file
                    If File.Exists(My.Application.Info.DirectoryPath & "\TextLogs\" & intControlerRedBr.ToString & ".txt") Then
                        text = File.ReadAllText(My.Application.Info.DirectoryPath & "\TextLogs\" & intControlerRedBr.ToString & ".txt", System.Text.Encoding.UTF8)

                    End If
                    ' The new entry is placed before the existing text, so the log reads newest
                    ' first. Each entry is the date and time, the operator's name, a blank line,
                    ' the message, then a line of # characters.
                    strNewMessage = Now.ToLongDateString & " " & Now.ToLongTimeString & vbCrLf & glistClients(intClient).OperatorName & vbCrLf & vbCrLf & strNewMessage & vbCrLf & "#############################################" & vbCrLf & text
                    ' Rewrites the whole file. If the TextLogs folder does not exist, the write
                    ' throws, the Catch logs it, and no reply is sent.
                    File.WriteAllText(My.Application.Info.DirectoryPath & "\TextLogs\" & intControlerRedBr.ToString & ".txt", strNewMessage, System.Text.Encoding.UTF8)

                    ' The acknowledgement is 115, 89, the operator and the controller RedBr, with
                    ' no text.
                    With glistMessageForClient
                        .Clear()
                        .Add(115)
                        .Add(CByte(89))
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        .AddRange(BitConverter.GetBytes(intControlerRedBr))
                    End With
                    ' The acknowledgement goes only to the client that sent the note.
                    subSendEventToClient(intClient)

                Case &H59

                    ' Writes event 90005 with RedBr 0 and empty text. The operator is taken from
                    ' the client at intClientNowLoop, not from intClient. No reply is sent.
                    subWriteSistemEvent(0, 90005, glistClients(intClientNowLoop).Operrator, "", glistClients(intClientNowLoop).OperatorName)

                ' The user RedBr is at byte 2, and the web operator's number is at byte 6.
                Case &H83 ' 131
                    '////////////////////////////////////////////////////////////////////////////////////////////////
                    '///////////  Passive Add User(s)
                    '////////////////////////////////////////////////////////////////////////////////////////////////
                    If gintClientWhoSentCommand_Operator = gintWebOperator Then
                        ' WEB client => get operator from data
                        gintClientWhoSentCommand_Operator = BitConverter.ToInt32(garrCommandFromClient, 6)
                    End If

                    Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' An unknown RedBr does nothing.
                    Dim rowUser = gdtUsers.Rows.Find(intRedBr)
                    If Not IsNothing(rowUser) Then

                        ' add new user uput
                        Dim drContr = gdtReaders.Select("Type = " & CInt(48).ToString)
                        ' Each reader of type 48 gives its Controller column. Every controller
                        ' found there gets an upload and a reply, so a controller with two such
                        ' readers is handled twice.
                        For j As Integer = 0 To drContr.Length - 1
                            Dim intControlerRedBr As Integer = drContr(j)("Controller")
                            ' Readers whose controller is not in gdtControlers are skipped.
                            Dim rowControler = gdtControlers.Rows.Find(intControlerRedBr)

                            If rowControler IsNot Nothing Then

                                ' One message is built and sent per controller.
                                glistMessageForClient.Clear()
                                ' only to generate all the events...
                                glistMessageForClient.Add(115) '// 115
                                ' event type
                                glistMessageForClient.Add(&H83) '// 131
                                ' The layout is 115, 0x83, the operator, the user RedBr, the
                                ' controller RedBr, and then the upload result.
                                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                glistMessageForClient.AddRange(BitConverter.GetBytes(intRedBr))
                                glistMessageForClient.AddRange(BitConverter.GetBytes(intControlerRedBr))
                                ' The value returned by fnUpploadUserVoKontroler is appended as
                                ' the last element of the message.
                                glistMessageForClient.Add(fnUpploadUserVoKontroler(rowUser, rowControler, True, 0, 0)) '(notify evenets)
                                ' Each reply goes only to the requesting client, once per
                                ' controller.
                                subSendEventToClient(intClient)
                            End If
                        Next

                    End If

            End Select


        Catch ex As Exception
            ' Any exception ends the command with only a log line holding the method name and the
            ' message. Database saves, events and queued tasks completed before the failure are
            ' not undone.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

End Class
