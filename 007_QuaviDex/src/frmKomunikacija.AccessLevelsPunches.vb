' Handles two groups of client commands read from modVarijabli.garrCommandFromClient: adding,
' editing and deleting access levels, and listing, adding and deleting manual punches for one user
' on one day. Access-level changes go through gdtAL, are written with subDatabaseUpdate, logged
' with subWriteSistemEvent and broadcast to all clients through subSendEventToAllClients. Failures
' send a 110 error code to the client at intClientNowLoop. An edit that carries Tabela or Floors
' also queues per-user tasks in listPendingUpdates for the affected controllers and readers, then
' saves them. Punch commands load the day's Nastani rows, optionally add or delete one, and send
' the reloaded table only to the requesting client; each handler clears and refills the shared
' glistMessageForClient just before sending it.
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Globalization

Partial Public Class frmKomunikacija
    Inherits Form

    ''' <summary>
    ''' Dispatches on garrCommandFromClient(1): 1 adds, 2 edits and 3 deletes an access level. Any
    ''' exception, such as a buffer too short for the stated length, is logged and answered with
    ''' error 253 instead of leaving the sender without a reply.
    ''' </summary>
    Public Sub subObrabotiAccessLevel()
        Try
            Select Case modVarijabli.garrCommandFromClient(1)
                Case 1
                    ' The payload length is a little-endian 16-bit value in bytes 2 and 3. For
                    ' example, bytes 44 and 1 give 44 + 256 = 300, so bytes 4 through 303 are
                    ' copied. If the buffer holds fewer bytes, ConstrainedCopy throws and the
                    ' Catch replies 253.
                    Dim intLength As Integer = modVarijabli.garrCommandFromClient(2) + (CInt(modVarijabli.garrCommandFromClient(3)) << 8)
                    Dim arrData(intLength - 1) As Byte
                    Array.ConstrainedCopy(modVarijabli.garrCommandFromClient, 4, arrData, 0, intLength)
                    ' The row is deserialized against gdtAL's schema. A Nothing result is answered
                    ' with 254, as is a row with no Name.
                    Dim rowNew As DataRow = modFunkcii.fnDeSerializeAndDeCompressDATAROW(arrData, modDatabase.gdtAL)
                    If Not IsNothing(rowNew) Then
                        If Not IsDBNull(rowNew("Name")) Then
                            ' Names must be unique within gdtAL. Apostrophes are doubled so a name
                            ' containing one still forms a valid Select filter. A match is refused
                            ' with 252 before anything is written.
                            Dim rowFound As DataRow = modDatabase.gdtAL.Select("Name = '" & rowNew("Name").ToString().Replace("'", "''") & "'").FirstOrDefault()
                            If IsNothing(rowFound) Then
                                modDatabase.gdtAL.Rows.Add(rowNew)
                                ' The name is copied before the update so the same row can be
                                ' looked up again afterwards.
                                Dim strName As String = rowNew("Name").ToString()
                                modFunkcii.subDatabaseUpdate(modDatabase.gdtAL, modDatabase.gaccdaAccessLevels, modDatabase.gsqldaAccessLevels)
                                ' The row is re-selected after subDatabaseUpdate, so the event and
                                ' the broadcast use the stored row with its RedBr. If the lookup
                                ' fails, the sender gets 253.
                                rowFound = modDatabase.gdtAL.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault()
                                If Not IsNothing(rowFound) Then
                                    modFunkcii.subWriteSistemEvent(CInt(rowFound("RedBr")), 60001, modVarijabli.glistClients(intClientNowLoop).Operrator, rowFound("Name").ToString(), modVarijabli.glistClients(intClientNowLoop).OperatorName)
                                    With modVarijabli.glistMessageForClient
                                        .Clear()
                                        ' Broadcast layout: 110, subcommand 1, the four
                                        ' BitConverter bytes of the operator who sent the command,
                                        ' a two-byte little-endian length, then the serialized
                                        ' row. A 300-byte row gives length bytes 44 and 1; only
                                        ' the low 16 bits of the count are sent.
                                        .Add(110)
                                        .Add(1)
                                        .AddRange(BitConverter.GetBytes(modVarijabli.gintClientWhoSentCommand_Operator))
                                        Dim arrRow As Byte() = modFunkcii.fnSerializeAndCompressDATAROW(rowFound)
                                        If Not IsNothing(arrRow) Then
                                            .Add(CByte(arrRow.Count() And 255))
                                            .Add(CByte((arrRow.Count() >> 8) And 255))
                                            .AddRange(arrRow)
                                            subSendEventToAllClients()
                                        Else
                                            ' The row is already saved at this point; only the
                                            ' broadcast is replaced by an error to the sender.
                                            subSendErrorMessageToClient(intClientNowLoop, 110, 253)
                                        End If
                                    End With
                                Else
                                    subSendErrorMessageToClient(intClientNowLoop, 110, 253)
                                End If
                            Else
                                subSendErrorMessageToClient(intClientNowLoop, 110, 252)
                            End If
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 110, 254)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 110, 254)
                    End If

                Case 2
                    Dim i As Integer
                    Dim intLength As Integer = modVarijabli.garrCommandFromClient(2) + (CInt(modVarijabli.garrCommandFromClient(3)) << 8)
                    Dim arrData(intLength - 1) As Byte
                    Array.ConstrainedCopy(modVarijabli.garrCommandFromClient, 4, arrData, 0, intLength)
                    Dim rowNew As DataRow = modFunkcii.fnDeSerializeAndDeCompressDATAROW(arrData, modDatabase.gdtAL)
                    If Not IsNothing(rowNew) Then
                        Dim intRedBr As Integer = CInt(rowNew("RedBr"))
                        ' The duplicate check excludes the edited row's own RedBr. Keeping the
                        ' same name therefore passes, while taking another level's name is refused
                        ' with 252 before any write.
                        If Not IsDBNull(rowNew("Name")) AndAlso Not IsNothing(modDatabase.gdtAL.Select("Name = '" & rowNew("Name").ToString().Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString()).FirstOrDefault()) Then
                            subSendErrorMessageToClient(intClientNowLoop, 110, 252)
                            Exit Sub
                        End If
                        ' The edited row must exist under its primary key; otherwise the sender
                        ' gets 255.
                        Dim rowOld As DataRow = modDatabase.gdtAL.Rows.Find(intRedBr)
                        If Not IsNothing(rowOld) Then
                            ' The old name, Tabela and Floors are captured before
                            ' fnHasChangesInDATAROW_GetChanges and the update. The later
                            ' old-versus-new comparison therefore does not depend on what those
                            ' calls do to rowOld.
                            Dim strOldName As String = rowOld("Name").ToString()
                            Dim arrNewTabela As Integer() = New Integer() {}
                            Dim arrOldTabela As Integer() = New Integer() {}
                            Dim arrNewFloors As String() = New String() {}
                            Dim arrOldFloors As String() = New String() {}
                            If Not IsDBNull(rowNew("Tabela")) AndAlso rowNew("Tabela").ToString().Length > 0 Then
                                ' Tabela is a comma list converted to integers with
                                ' ConvertStringToInt. Reader numbers are later taken from its even
                                ' positions.
                                arrNewTabela = Array.ConvertAll(Split(rowNew("Tabela").ToString(), ","), New Converter(Of String, Integer)(AddressOf modFunkcii.ConvertStringToInt))
                            End If
                            If Not IsDBNull(rowOld("Tabela")) AndAlso rowOld("Tabela").ToString().Length > 0 Then
                                arrOldTabela = Array.ConvertAll(Split(rowOld("Tabela").ToString(), ","), New Converter(Of String, Integer)(AddressOf modFunkcii.ConvertStringToInt))
                            End If
                            If Not IsDBNull(rowNew("Floors")) AndAlso rowNew("Floors").ToString().Length > 0 Then
                                ' Floors is a "|"-separated list of entries whose first comma
                                ' field is a controller number.
                                arrNewFloors = Split(rowNew("Floors").ToString(), "|")
                            End If
                            If Not IsDBNull(rowOld("Floors")) AndAlso rowOld("Floors").ToString().Length > 0 Then
                                arrOldFloors = Split(rowOld("Floors").ToString(), "|")
                            End If
                            modFunkcii.fnHasChangesInDATAROW_GetChanges(rowOld, rowNew)
                            modFunkcii.subDatabaseUpdate(modDatabase.gdtAL, modDatabase.gaccdaAccessLevels, modDatabase.gsqldaAccessLevels)
                            modFunkcii.subWriteSistemEvent(CInt(rowOld("RedBr")), 60002, modVarijabli.glistClients(intClientNowLoop).Operrator, strOldName, modVarijabli.glistClients(intClientNowLoop).OperatorName)
                            ' Pending updates are built only when the new row carries Tabela or
                            ' Floors. Otherwise only the broadcast follows.
                            If Not IsDBNull(rowNew("Tabela")) OrElse Not IsDBNull(rowNew("Floors")) Then
                                Dim listReaders As New List(Of Integer)
                                Dim listControllers As New List(Of Integer)
                                Dim rowReader As DataRow
                                If Not IsDBNull(rowNew("Tabela")) Then
                                    If arrOldTabela.Count() > 0 Then
                                        ' Readers come from indexes 0, 2, 4 and so on, so
                                        ' "5,1,7,3" yields 5 and 7. Because the bound is Count-2,
                                        ' a trailing unpaired value is skipped: five items give
                                        ' indexes 0 and 2. Old and new readers are both collected,
                                        ' so removed and added readers are covered.
                                        For i = 0 To arrOldTabela.Count() - 2 Step 2
                                            listReaders.Add(arrOldTabela(i))
                                        Next
                                    End If
                                    If arrNewTabela.Count() > 0 Then
                                        For i = 0 To arrNewTabela.Count() - 2 Step 2
                                            listReaders.Add(arrNewTabela(i))
                                        Next
                                    End If
                                    If listReaders.Count > 0 Then
                                        If listReaders.Count > 1 Then
                                            ' Sorting lets duplicates sit side by side, and the
                                            ' walk runs backwards so RemoveAt does not shift
                                            ' entries not yet visited. For example, [7,5,7] sorts
                                            ' to [5,7,7] and ends as [5,7].
                                            listReaders.Sort()
                                            For i = listReaders.Count - 1 To 1 Step -1
                                                If listReaders(i) = listReaders(i - 1) Then
                                                    listReaders.RemoveAt(i)
                                                End If
                                            Next
                                        End If
                                        ' Readers missing from gdtReaders are dropped. Every
                                        ' remaining one adds its Controller, so the controllers of
                                        ' all old and new readers get tasks, not only the changed
                                        ' ones.
                                        For i = listReaders.Count - 1 To 0 Step -1
                                            rowReader = modDatabase.gdtReaders.Rows.Find(listReaders(i))
                                            If IsNothing(rowReader) Then
                                                listReaders.RemoveAt(i)
                                            Else
                                                listControllers.Add(CInt(rowReader("Controller")))
                                            End If
                                        Next
                                    End If
                                End If
                                If Not IsDBNull(rowNew("Floors")) Then
                                    ' Only entries present on one side count. With old "3,1|4,2"
                                    ' and new "3,1|5,2", controllers 5 and 4 are added, while the
                                    ' unchanged "3,1" adds nothing.
                                    For Each strFloor As String In arrNewFloors
                                        If Not arrOldFloors.Contains(strFloor) Then
                                            listControllers.Add(CInt(Split(strFloor, ",")(0)))
                                        End If
                                    Next
                                    For Each strFloor As String In arrOldFloors
                                        If Not arrNewFloors.Contains(strFloor) Then
                                            listControllers.Add(CInt(Split(strFloor, ",")(0)))
                                        End If
                                    Next
                                End If
                                ' Duplicates are removed again because reader controllers and
                                ' floor controllers can overlap.
                                If listControllers.Count > 1 Then
                                    listControllers.Sort()
                                    For i = listControllers.Count - 1 To 1 Step -1
                                        If listControllers(i) = listControllers(i - 1) Then
                                            listControllers.RemoveAt(i)
                                        End If
                                    Next
                                End If
                                If listControllers.Count > 0 OrElse listReaders.Count > 0 Then
                                    ' Tasks go to every user whose AccessLevel equals this level.
                                    ' With no such users the loops add nothing, but subSaveTasks
                                    ' still runs.
                                    Dim rowsUsers As DataRow() = modDatabase.gdtUsers.Select("AccessLevel = " & CStr(CInt(rowOld("RedBr"))))
                                    For Each TController In listControllers
                                        ' Controllers that are not in gdtControlers get no tasks.
                                        If Not IsNothing(modDatabase.gdtControlers.Rows.Find(TController)) Then
                                            For Each rowUser As DataRow In rowsUsers
                                                ' TUser and TID are set before each RemoveAll, and
                                                ' the same predicate is rerun as TID takes ID and
                                                ' then each nonzero ID1, ID2 and ID3. Matching
                                                ' entries are cleared before one task 1 is added for
                                                ' the user and controller.
                                                TUser = CUInt(rowUser("RedBr"))
                                                TID = CUInt(rowUser("ID"))
                                                listPendingUpdates.RemoveAll(AddressOf FindTaskBy_Controler_and_User_or_ID)
                                                TID = CUInt(rowUser("ID1"))
                                                If TID <> 0 Then
                                                    listPendingUpdates.RemoveAll(AddressOf FindTaskBy_Controler_and_User_or_ID)
                                                End If
                                                TID = CUInt(rowUser("ID2"))
                                                If TID <> 0 Then
                                                    listPendingUpdates.RemoveAll(AddressOf FindTaskBy_Controler_and_User_or_ID)
                                                End If
                                                TID = CUInt(rowUser("ID3"))
                                                If TID <> 0 Then
                                                    listPendingUpdates.RemoveAll(AddressOf FindTaskBy_Controler_and_User_or_ID)
                                                End If
                                                Dim stTask As stPendingUpdate
                                                stTask.Controller_or_Reader = TController
                                                stTask.User_or_ID = TUser
                                                stTask.Task = 1
                                                listPendingUpdates.Add(stTask)
                                            Next
                                        End If
                                    Next
                                    For Each TReader In listReaders
                                        rowReader = modDatabase.gdtReaders.Rows.Find(TReader)
                                        ' Only readers whose Type passes fnIsBiometryNOT_FOC get
                                        ' task 100. Other readers are served through their
                                        ' controller's task 1.
                                        If Not IsNothing(rowReader) AndAlso modFunkcii.fnIsBiometryNOT_FOC(CInt(rowReader("Type"))) Then
                                            ' For reader tasks only ID is set before RemoveAll.
                                            ' One task 100 is then added per user and reader.
                                            For Each rowUser As DataRow In rowsUsers
                                                TUser = CUInt(rowUser("RedBr"))
                                                TID = CUInt(rowUser("ID"))
                                                listPendingUpdates.RemoveAll(AddressOf FindTaskBy_Reader_and_User_or_ID)
                                                Dim stTask As stPendingUpdate
                                                stTask.Controller_or_Reader = TReader
                                                stTask.User_or_ID = TUser
                                                stTask.Task = 100
                                                listPendingUpdates.Add(stTask)
                                            Next
                                        End If
                                    Next
                                    ' Saved once, after all controller and reader tasks are
                                    ' queued.
                                    subSaveTasks()
                                End If
                            End If
                            ' The broadcast echoes the received length bytes and payload, not a
                            ' re-serialization of the stored row.
                            With modVarijabli.glistMessageForClient
                                .Clear()
                                .Add(110)
                                .Add(2)
                                .AddRange(BitConverter.GetBytes(modVarijabli.gintClientWhoSentCommand_Operator))
                                .Add(modVarijabli.garrCommandFromClient(2))
                                .Add(modVarijabli.garrCommandFromClient(3))
                                .AddRange(arrData)
                                subSendEventToAllClients()
                            End With
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 110, 255)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 110, 254)
                    End If

                Case 3
                    Dim intRedBr As Integer = 0
                    Dim rowAL As DataRow
                    ' RedBr is read as a little-endian Int32 from bytes 2 to 5. For example, 10,
                    ' 1, 0, 0 gives 10 + 256 = 266.
                    For i As Integer = 0 To 3
                        intRedBr += CInt(modVarijabli.garrCommandFromClient(i + 2)) << (i * 8)
                    Next
                    rowAL = modDatabase.gdtAL.Rows.Find(intRedBr)
                    If Not IsNothing(rowAL) Then
                        ' A level is deleted only when no user's AccessLevel refers to it.
                        ' Otherwise the sender gets 249 and nothing changes.
                        If IsNothing(modDatabase.gdtUsers.Select("AccessLevel = " & intRedBr.ToString()).FirstOrDefault()) Then
                            ' The name is read before Delete because a deleted DataRow's current
                            ' values can no longer be read.
                            Dim strName As String = rowAL("Name").ToString()
                            rowAL.Delete()
                            modFunkcii.subDatabaseUpdate(modDatabase.gdtAL, modDatabase.gaccdaAccessLevels, modDatabase.gsqldaAccessLevels)
                            modFunkcii.subWriteSistemEvent(intRedBr, 60003, modVarijabli.glistClients(intClientNowLoop).Operrator, strName, modVarijabli.glistClients(intClientNowLoop).OperatorName)
                            With modVarijabli.glistMessageForClient
                                .Clear()
                                .Add(110)
                                .Add(3)
                                .AddRange(BitConverter.GetBytes(modVarijabli.gintClientWhoSentCommand_Operator))
                                ' The broadcast carries the four RedBr bytes exactly as received.
                                .Add(modVarijabli.garrCommandFromClient(2))
                                .Add(modVarijabli.garrCommandFromClient(3))
                                .Add(modVarijabli.garrCommandFromClient(4))
                                .Add(modVarijabli.garrCommandFromClient(5))
                                subSendEventToAllClients()
                            End With
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 110, 249)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 110, 255)
                    End If
            End Select
        Catch ex As Exception
            modFunkcii.subWriteLog(MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            subSendErrorMessageToClient(intClientNowLoop, 110, 253)
        End Try
    End Sub

    ''' <summary>
    ''' Request layout: bytes 2 to 5 hold the user as an Int32, 6 to 9 the year as an Int32, and 10
    ''' and 11 the month and day. Subcommand 21 adds bytes 12 to 16 (hour, minute, second, Nastan,
    ''' Citac); 22 puts a RedBr in bytes 12 to 15. Any other subcommand only returns the day's list.
    ''' </summary>
    Friend Sub subObrabotiManualPunch(intClient As Integer)
        Try
            Dim i As Integer
            Dim intUser As Integer = BitConverter.ToInt32(modVarijabli.garrCommandFromClient, 2)
            ' DateSerial rolls out-of-range month or day values into adjacent periods instead of
            ' failing; only the date part is used below.
            Dim dateDen As Date = DateSerial(BitConverter.ToInt32(modVarijabli.garrCommandFromClient, 6), modVarijabli.garrCommandFromClient(10), modVarijabli.garrCommandFromClient(11))
            Using dtNastani As New DataTable
                Dim arrData As Byte()
                Select Case gstrDBType
                    Case "Access"
                        ' Access keeps one file per month in gstrDatabasePath, named year, space,
                        ' two-digit month, so month 3 appears as "03". A missing file is first
                        ' copied from Nastani.accdb.
                        Dim strFile As String = gstrDatabasePath & dateDen.Year.ToString() & " " & Format(dateDen.Month, "00") & ".accdb"
                        If Not My.Computer.FileSystem.FileExists(strFile) Then
                            My.Computer.FileSystem.CopyFile(gstrDatabasePath & "Nastani.accdb", strFile)
                        End If
                        modDatabase.gaccConnectionNastaniManual.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFile & ";Jet OLEDB:Database Password=DB_PASSWORD"
                        ' Access date literals use the invariant M/d/yyyy pattern so the machine
                        ' culture cannot change them. The range covers the whole day from 00:00:00
                        ' to 23:59:59, ordered by Vreme.
                        modDatabase.fnSetdaNastaniManual("SELECT RedBr, Vreme, Nastan, Citac, ID, Korisnik FROM Nastani WHERE (Korisnik = " & intUser.ToString() & ") AND (Vreme BETWEEN #" & dateDen.Date.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & " 00:00:00# AND #" & dateDen.Date.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & " 23:59:59#) ORDER BY Vreme")
                        modDatabase.gaccdaNastaniManual.Fill(dtNastani)
                    Case Else
                        ' The other database type uses quoted yyyy-MM-dd literals with the same
                        ' day bounds and ordering.
                        modDatabase.fnSetdaNastaniManual("SELECT RedBr, Vreme, Nastan, Citac, ID, Korisnik FROM Nastani WHERE (Korisnik = " & intUser.ToString() & ") AND (Vreme BETWEEN '" & dateDen.Date.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & " 00:00:00' AND '" & dateDen.Date.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & " 23:59:59') ORDER BY Vreme")
                        modDatabase.gsqldaNastaniManual.Fill(dtNastani)
                End Select
                dtNastani.TableName = "Nastani"
                modVarijabli.glistMessageForClient.Clear()
                ' Reply header: 204, 118, then bytes 2 to 11 of the request (user, year, month,
                ' day), followed by the length and table added at the end.
                modVarijabli.glistMessageForClient.Add(204)
                modVarijabli.glistMessageForClient.Add(118)
                For i = 2 To 11
                    modVarijabli.glistMessageForClient.Add(modVarijabli.garrCommandFromClient(i))
                Next
                Select Case modVarijabli.garrCommandFromClient(1)
                    Case 21
                        ' Unlike DateSerial, the DateTime constructor throws on out-of-range
                        ' parts. That exception is only logged, and no reply is sent.
                        Dim datePunch As New DateTime(BitConverter.ToInt32(modVarijabli.garrCommandFromClient, 6), modVarijabli.garrCommandFromClient(10), modVarijabli.garrCommandFromClient(11), modVarijabli.garrCommandFromClient(12), modVarijabli.garrCommandFromClient(13), modVarijabli.garrCommandFromClient(14))
                        Dim rowPunch As DataRow = dtNastani.NewRow()
                        rowPunch("Vreme") = datePunch
                        rowPunch("Nastan") = CInt(modVarijabli.garrCommandFromClient(15))
                        rowPunch("Citac") = CInt(modVarijabli.garrCommandFromClient(16))
                        rowPunch("Korisnik") = intUser
                        ' The new row goes into the same table that is sent back, so the reply
                        ' lists it with the rest of the day.
                        dtNastani.Rows.Add(rowPunch)
                        Dim strNastan As String = rowPunch("Nastan").ToString()
                        Dim strCitac As String = rowPunch("Citac").ToString()
                        modFunkcii.subDatabaseUpdate(dtNastani, modDatabase.gaccdaNastaniManual, modDatabase.gsqldaNastaniManual)
                        ' The event text is the punch time in invariant dd/MM/yyyy HH:mm:ss, then
                        ' Nastan and Citac. The operator comes from intClientNowLoop, while the
                        ' reply goes to intClient.
                        modFunkcii.subWriteSistemEvent(intUser, 83001, modVarijabli.glistClients(intClientNowLoop).Operrator, datePunch.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & ", " & strNastan & ", " & strCitac, modVarijabli.glistClients(intClientNowLoop).OperatorName)
                    Case 22
                        ' Fill does not set a primary key by default, and Rows.Find needs one, so
                        ' RedBr is made the key here.
                        dtNastani.PrimaryKey = New DataColumn() {dtNastani.Columns("RedBr")}
                        Dim intRedBr As Integer = BitConverter.ToInt32(modVarijabli.garrCommandFromClient, 12)
                        ' An unknown RedBr deletes nothing, but the day's list is still sent.
                        Dim rowPunch As DataRow = dtNastani.Rows.Find(intRedBr)
                        If Not IsNothing(rowPunch) Then
                            ' The event is written before Delete so the row's values are still
                            ' readable.
                            modFunkcii.subWriteSistemEvent(CInt(rowPunch("Korisnik")), 83003, modVarijabli.glistClients(intClientNowLoop).Operrator, CDate(rowPunch("Vreme")).ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & ", " & rowPunch("Nastan").ToString() & ", " & rowPunch("Citac").ToString(), modVarijabli.glistClients(intClientNowLoop).OperatorName)
                            rowPunch.Delete()
                            modFunkcii.subDatabaseUpdateNastaniManual(dtNastani, modDatabase.gaccdaNastaniManual, modDatabase.gsqldaNastaniManual)
                        End If
                End Select
                ' The length is sent as two little-endian bytes, so only the low 16 bits of a
                ' larger count are kept.
                arrData = modFunkcii.fnSerializeAndCompressDATATABLE(dtNastani)
                i = arrData.Count()
                modVarijabli.glistMessageForClient.Add(CByte(i And 255))
                modVarijabli.glistMessageForClient.Add(CByte((i >> 8) And 255))
                modVarijabli.glistMessageForClient.AddRange(arrData)
                subSendEventToClient(intClient)
            End Using
        Catch ex As Exception
            ' Failures are only logged; the client gets no reply from this method.
            modFunkcii.subWriteLog(MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one user's punches for one day without changing anything. The reply uses the same 204,
    ''' 118 layout as subObrabotiManualPunch.
    ''' </summary>
    Friend Sub subSendManualPunches(intClient As Integer, ByRef intUser As Integer, ByRef dateDen As Date)
        Try
            Dim i As Integer
            Using dtNastani As New DataTable
                Dim arrData As Byte()
                Select Case gstrDBType
                    Case "Access"
                        ' The month file is created from Nastani.accdb when missing, exactly as in
                        ' subObrabotiManualPunch.
                        Dim strFile As String = gstrDatabasePath & dateDen.Year.ToString() & " " & Format(dateDen.Month, "00") & ".accdb"
                        If Not My.Computer.FileSystem.FileExists(strFile) Then
                            My.Computer.FileSystem.CopyFile(gstrDatabasePath & "Nastani.accdb", strFile)
                        End If
                        modDatabase.gaccConnectionNastaniManual.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFile & ";Jet OLEDB:Database Password=DB_PASSWORD"
                        ' Unlike subObrabotiManualPunch, this query does not return the Korisnik
                        ' column.
                        modDatabase.fnSetdaNastaniManual("SELECT RedBr, Vreme, Nastan, Citac, ID FROM Nastani WHERE (Korisnik = " & intUser.ToString() & ") AND (Vreme BETWEEN #" & dateDen.Date.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & " 00:00:00# AND #" & dateDen.Date.ToString("M/d/yyyy", CultureInfo.InvariantCulture) & " 23:59:59#) ORDER BY Vreme")
                        modDatabase.gaccdaNastaniManual.Fill(dtNastani)
                    Case Else
                        ' The SQL branch also requires the time-of-day text (CONVERT style 108) to
                        ' fall between 00:00:00 and 23:59:59.
                        modDatabase.fnSetdaNastaniManual("SELECT RedBr, Vreme, Nastan, Citac, ID FROM Nastani WHERE (Korisnik = " & intUser.ToString() & ") AND (Vreme BETWEEN '" & dateDen.Date.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & " 00:00:00' AND '" & dateDen.Date.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & " 23:59:59' AND CONVERT(VARCHAR(10),Nastani.Vreme,108) BETWEEN '00:00:00' AND '23:59:59') ORDER BY Vreme")
                        modDatabase.gsqldaNastaniManual.Fill(dtNastani)
                End Select
                modVarijabli.glistMessageForClient.Clear()
                modVarijabli.glistMessageForClient.Add(204)
                modVarijabli.glistMessageForClient.Add(118)
                ' The echoed header comes from garrCommandFromClient, not from intUser and
                ' dateDen. The buffer must still hold a request whose bytes 2 to 11 match these
                ' parameters.
                For i = 2 To 11
                    modVarijabli.glistMessageForClient.Add(modVarijabli.garrCommandFromClient(i))
                Next
                arrData = modFunkcii.fnSerializeAndCompressDATATABLE(dtNastani)
                ' The count is split into low and high bytes. For example, 300 becomes 44 and 1.
                i = arrData.Count()
                modVarijabli.glistMessageForClient.Add(CByte(i And 255))
                modVarijabli.glistMessageForClient.Add(CByte((i >> 8) And 255))
                modVarijabli.glistMessageForClient.AddRange(arrData)
                ' The reply goes only to intClient.
                subSendEventToClient(intClient)
            End Using
        Catch ex As Exception
            ' As in subObrabotiManualPunch, an exception is logged and no reply is sent.
            modFunkcii.subWriteLog(MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
End Class
