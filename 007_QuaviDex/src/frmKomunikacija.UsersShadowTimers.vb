' Applies one queued user change, taken from a shadow row, to the in-memory users table gdtUsers.
' The row's LastChange value picks insert, update or delete. Each path saves the table, writes a
' system event and stamps the table change date. It then queues device tasks in listPendingUpdates
' and sends a message to clients through the shared glistMessageForClient buffer. The function
' returns a status code in the 100s for insert, 200s for update and 300s for delete. The timer
' tick routines below mostly switch their own timer off and raise flags (gblnSetTimeToAllEWS,
' blnRestart, blnCheckGAPB) for other code to act on, and subPromenetoVreme uses
' tmrSystemTimeChanged to reset timing counters after the clock moves.
Option Explicit On
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Data.OleDb

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enabled only by subPromenetoVreme, and its tick switches it off again, so it works as a
    ''' one-shot delay between a system time change and the reset of the tick-based counters.
    ''' </summary>
    Friend WithEvents tmrSystemTimeChanged As System.Windows.Forms.Timer

    ''' <summary>
    ''' Result codes: insert gives 100 on success, 100 plus the check result when validation fails,
    ''' 101 for a duplicate name, 102 for a duplicate card ID, and 199 when the saved row can't be
    ''' found again. Update gives 200 on success, 200 plus the check result, 201 for a duplicate
    ''' name, 202 and 223 to 225 for duplicate ID to ID3, and 203 for no such user. Delete gives
    ''' 300, or 303 when there is no such user. A missing LastChange or RedBr, or an unknown type,
    ''' returns the default 0.
    ''' </summary>
    Friend Function fnObrabotiUserShadow(ByRef rowUserShadow As DataRow) As Integer
        Try
            ' Both fields must be present. Otherwise nothing is touched and the function falls
            ' through to return 0.
            If Not IsDBNull(rowUserShadow.Item("LastChange")) AndAlso _
               Not IsDBNull(rowUserShadow.Item("RedBr")) Then

                Dim intCount As Integer
                Dim intErr As Integer
                Dim dblLastChange As Double
                ' One timestamp, stored as an OLE Automation date, is shared by the row's
                ' LastChange and the users table change date, so both record the same moment.
                dblLastChange = Now.ToOADate
                ' A detached row with the gdtUsers schema. It is filled column by column by name,
                ' so the shadow row must have every gdtUsers column. A missing one throws, and the
                ' Catch maps that to 199 or 299.
                Dim rowUser As DataRow = gdtUsers.NewRow()

                ' Delete has an empty case on purpose: it drops out of the Select into the delete
                ' code after End Select. Case Else leaves the Try, so unknown types return 0.
                Select Case CType(rowUserShadow.Item("LastChange"), Byte)
                    Case LastChange_Types.Update
                        ' False selects the update variant of the check. Any nonzero result counts
                        ' as True and becomes 200 plus that value, so a result of 1 returns 201.
                        intErr = fnCheckUsersShadowTableRecord(rowUserShadow, False)
                        If intErr Then
                            fnObrabotiUserShadow = 200 + intErr
                            Exit Function
                        End If

                        For Each dc As DataColumn In gdtUsers.Columns
                            rowUser.Item(dc.ColumnName) = rowUserShadow.Item(dc.ColumnName)
                        Next

                        Dim intRedBr As Integer, rowCheckDuplicate As DataRow
                        intRedBr = CInt(rowUser.Item("RedBr"))
                        ' Find looks up the stored user by primary key with the incoming RedBr.
                        ' Nothing found means the update target doesn't exist, which returns 203.
                        rowCheckDuplicate = gdtUsers.Rows.Find(intRedBr)
                        If Not IsNothing(rowCheckDuplicate) Then
                            Dim strName As String
                            strName = rowCheckDuplicate.Item("Name").ToString
                            ' These flags record which groups of fields the incoming row carries.
                            ' They later decide which controllers and readers get tasks.
                            ' blnAPBFitur is True when APB or FO is set, and blnaccesdata when any
                            ' of AccessLevel, Start or Stop is set.
                            Dim blnAPBFitur, blnaccesdata, blnID, blnID1, blnID2, blnID3, blnKeyCode As Boolean
                            Dim uintID, uintID1, uintID2, uintID3 As UInteger
                            blnAPBFitur = Not (IsDBNull(rowUser.Item("APB")) AndAlso IsDBNull(rowUser.Item("FO")))

                            blnaccesdata = Not (IsDBNull(rowUser.Item("AccessLevel")) AndAlso _
                                            IsDBNull(rowUser.Item("Start")) AndAlso _
                                            IsDBNull(rowUser.Item("Stop")))

                            blnID = Not IsDBNull(rowUser.Item("ID"))
                            blnID1 = Not IsDBNull(rowUser.Item("ID1"))
                            blnID2 = Not IsDBNull(rowUser.Item("ID2"))
                            blnID3 = Not IsDBNull(rowUser.Item("ID3"))
                            ' The card IDs are read from the stored row, so they are the old
                            ' values. These are what the devices have to forget before the user is
                            ' sent again. ID1 to ID3 are read only when the incoming row has that
                            ' column.
                            uintID = CUInt(rowCheckDuplicate.Item("ID"))
                            If blnID1 Then uintID1 = CUInt(rowCheckDuplicate.Item("ID1"))
                            If blnID2 Then uintID2 = CUInt(rowCheckDuplicate.Item("ID2"))
                            If blnID3 Then uintID3 = CUInt(rowCheckDuplicate.Item("ID3"))
                            blnKeyCode = Not IsDBNull(rowUser.Item("Key_Code"))

                            ' Doubling single quotes keeps the name a valid DataTable expression
                            ' literal, so O'Neil becomes 'O''Neil'. The RedBr condition excludes
                            ' the user's own row, so keeping the same name is allowed.
                            If Not IsDBNull(rowUser.Item("Name")) AndAlso Not IsNothing(gdtUsers.Select("Name = '" & rowUser.Item("Name").ToString.Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then
                                fnObrabotiUserShadow = 201 '*name da nema duplikat
                                Exit Function
                            End If

                            ' The new ID is compared with all four card columns of every other
                            ' user. Unlike ID1 to ID3 below, an ID of 0 is not skipped here.
                            If blnID Then
                                Dim strDuplicateID As String
                                strDuplicateID = CType(rowUser.Item("ID"), UInteger).ToString
                                If Not IsNothing(gdtUsers.Select("(ID = " & strDuplicateID & " OR ID1 = " & strDuplicateID & " OR ID2 = " & strDuplicateID & " OR ID3 = " & strDuplicateID & ") AND (RedBr <> " & intRedBr.ToString & ")").FirstOrDefault) Then
                                    fnObrabotiUserShadow = 202 '*Duplikat ID
                                    Exit Function
                                End If
                            End If

                            If blnID1 Then
                                Dim strDuplicateID As String
                                strDuplicateID = CType(rowUser.Item("ID1"), UInteger).ToString
                                ' A value of 0 marks an unused slot, so it is never reported as a
                                ' duplicate.
                                If strDuplicateID <> "0" AndAlso Not IsNothing(gdtUsers.Select("(ID = " & strDuplicateID & " OR ID1 = " & strDuplicateID & " OR ID2 = " & strDuplicateID & " OR ID3 = " & strDuplicateID & ") AND (RedBr <> " & intRedBr.ToString & ")").FirstOrDefault) Then
                                    fnObrabotiUserShadow = 223 '*Duplikat ID1
                                    Exit Function
                                End If
                            End If
                            If blnID2 Then
                                Dim strDuplicateID As String
                                strDuplicateID = CType(rowUser.Item("ID2"), UInteger).ToString
                                If strDuplicateID <> "0" AndAlso Not IsNothing(gdtUsers.Select("(ID = " & strDuplicateID & " OR ID1 = " & strDuplicateID & " OR ID2 = " & strDuplicateID & " OR ID3 = " & strDuplicateID & ") AND (RedBr <> " & intRedBr.ToString & ")").FirstOrDefault) Then
                                    fnObrabotiUserShadow = 224 '*Duplikat ID2
                                    Exit Function
                                End If
                            End If
                            If blnID3 Then
                                Dim strDuplicateID As String
                                strDuplicateID = CType(rowUser.Item("ID3"), UInteger).ToString
                                If strDuplicateID <> "0" AndAlso Not IsNothing(gdtUsers.Select("(ID = " & strDuplicateID & " OR ID1 = " & strDuplicateID & " OR ID2 = " & strDuplicateID & " OR ID3 = " & strDuplicateID & ") AND (RedBr <> " & intRedBr.ToString & ")").FirstOrDefault) Then
                                    fnObrabotiUserShadow = 225 '*Duplikat ID3
                                    Exit Function
                                End If
                            End If

                            ' Called with the stored row and the incoming row. Its return value is
                            ' discarded. After this call the stored row, not rowUser, is stamped
                            ' and saved.
                            fnHasChangesInDATAROW_GetChanges(rowCheckDuplicate, rowUser)

                            rowCheckDuplicate.Item("LastChange") = dblLastChange


                            ' Writes gdtUsers back through the adapters passed in. Event 90002
                            ' marks an update, matching 90001 for insert and 90003 for delete.
                            subDatabaseUpdate(gdtUsers, gaccdaUsers, gsqldaUsers)
                            subWriteSistemEvent(intRedBr, 90002, 0, strName, "Server")
                            ' The users table change date is kept in garrTablesDate and then
                            ' written to the file, so the two stay in step.
                            garrTablesDate(enumTableNames.Users) = dblLastChange
                            fnWriteTableChangeDateToFile()

                            ' RemoveAll passes only each list item to FindTaskByID_or_User. The
                            ' user and card ID to match therefore have to be placed in the form
                            ' fields TUser and TID before each call.
                            TUser = CUInt(rowCheckDuplicate.Item("RedBr"))

                            ' When any device-relevant field arrives, queued tasks for the user's
                            ' old cards are purged first. Fresh ones are then queued, so stale
                            ' tasks don't run after the new ones.
                            If blnaccesdata OrElse blnID OrElse blnID1 OrElse blnID2 OrElse blnID3 OrElse blnKeyCode OrElse blnAPBFitur Then
                                TID = uintID

                                listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)

                                If blnID1 Then
                                    ' A UInteger used as a condition is True when nonzero, so
                                    ' empty (0) card slots get no purge.
                                    If uintID1 Then
                                        TID = uintID1
                                        listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                                    End If
                                End If
                                If blnID2 Then
                                    If uintID2 Then
                                        TID = uintID2
                                        listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                                    End If
                                End If
                                If blnID3 Then
                                    If uintID3 Then
                                        TID = uintID3
                                        listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                                    End If
                                End If

                                ' Each controller gets delete tasks for the old cards before the
                                ' add-user task. Example: 2 controllers with ID and ID1 set gives
                                ' delete ID, delete ID1 and add user for each, 6 tasks in all.
                                For Each rowDoorController As DataRow In gdtControlers.Rows
                                    If blnID Then
                                        Dim stPending As New stPendingUpdate
                                        stPending.Controller_or_Reader = CInt(rowDoorController.Item("RedBr"))
                                        stPending.Task = Tasks.DeleteIDFromController
                                        stPending.User_or_ID = uintID
                                        listPendingUpdates.Add(stPending)
                                    End If
                                    If blnID1 AndAlso uintID1 Then
                                        Dim stPending As New stPendingUpdate
                                        stPending.Controller_or_Reader = CInt(rowDoorController.Item("RedBr"))
                                        stPending.Task = Tasks.DeleteIDFromController
                                        stPending.User_or_ID = uintID1
                                        listPendingUpdates.Add(stPending)
                                    End If
                                    If blnID2 AndAlso uintID2 Then
                                        Dim stPending As New stPendingUpdate
                                        stPending.Controller_or_Reader = CInt(rowDoorController.Item("RedBr"))
                                        stPending.Task = Tasks.DeleteIDFromController
                                        stPending.User_or_ID = uintID2
                                        listPendingUpdates.Add(stPending)
                                    End If
                                    If blnID3 AndAlso uintID3 Then
                                        Dim stPending As New stPendingUpdate
                                        stPending.Controller_or_Reader = CInt(rowDoorController.Item("RedBr"))
                                        stPending.Task = Tasks.DeleteIDFromController
                                        stPending.User_or_ID = uintID3
                                        listPendingUpdates.Add(stPending)
                                    End If

                                    Dim stPendingUser As New stPendingUpdate
                                    stPendingUser.Controller_or_Reader = CInt(rowDoorController.Item("RedBr"))
                                    stPendingUser.Task = Tasks.AddUserToController
                                    stPendingUser.User_or_ID = TUser
                                    listPendingUpdates.Add(stPendingUser)
                                Next
                            End If

                            Dim blnBio As Boolean
                            ' The user counts as biometric if any of the fingerprint columns F0 to
                            ' F9 holds data.
                            For intCount = 0 To 9
                                If Not IsDBNull(rowUser.Item("F" & intCount.ToString)) Then
                                    blnBio = True
                                    Exit For
                                End If
                            Next

                            ' Reader tasks follow ID, Key_Code, fingerprint or access data. A
                            ' change to APB or FO alone updates controllers only.
                            If blnID OrElse blnKeyCode OrElse blnBio OrElse blnaccesdata Then
                                For Each rowDoorReader As DataRow In gdtReaders.Rows
                                    ' Only readers for which fnIsBiometryNOT_FOC is true get
                                    ' user tasks. They receive a delete for ID alone, never for
                                    ' ID1 to ID3.
                                    If fnIsBiometryNOT_FOC(CInt(rowDoorReader.Item("Type"))) Then

                                        If blnID Then
                                            Dim stPending As New stPendingUpdate
                                            stPending.Controller_or_Reader = CInt(rowDoorReader.Item("RedBr"))
                                            stPending.Task = Tasks.DeleteIDFromBiometry
                                            stPending.User_or_ID = uintID
                                            listPendingUpdates.Add(stPending)
                                        End If

                                        Dim stPendingUser As New stPendingUpdate
                                        stPendingUser.Controller_or_Reader = CInt(rowDoorReader.Item("RedBr"))
                                        stPendingUser.Task = Tasks.AddUserToBiometry
                                        stPendingUser.User_or_ID = TUser
                                        listPendingUpdates.Add(stPendingUser)
                                    End If
                                Next

                            End If


                            ' glistMessageForClient is a shared buffer that
                            ' subSendEventToAllClients sends, so it is cleared and rebuilt each
                            ' time. The layout is 115, a sub-code (2 update, 1 insert, 3 delete),
                            ' four header bytes (zeros here), a 2-byte length and then the
                            ' payload.
                            Dim bufUserUpdate As List(Of Byte) = glistMessageForClient
                            bufUserUpdate.Clear()
                            bufUserUpdate.Add(115)
                            bufUserUpdate.Add(2)
                            bufUserUpdate.AddRange(New Byte() {0, 0, 0, 0})

                            ' The payload is the incoming row rowUser, not the stored row that was
                            ' saved.
                            Dim bufDataTable As Byte() = fnSerializeAndCompressDATAROW(rowUser)
                            ' The length goes low byte first. A payload of 300 bytes (&H12C) is
                            ' sent as &H2C then &H01. Only the low 16 bits of the length are
                            ' written.
                            intCount = bufDataTable.Count
                            bufUserUpdate.Add(CType(intCount And &HFF, Byte))
                            intCount = intCount >> 8
                            bufUserUpdate.Add(CType(intCount And &HFF, Byte))
                            bufUserUpdate.AddRange(bufDataTable)
                            subSendEventToAllClients()

                            fnObrabotiUserShadow = 200
                            Exit Function
                        End If
                        fnObrabotiUserShadow = 203
                        Exit Function


                    Case LastChange_Types.Insert

                        ' True selects the insert variant of the check. A nonzero result becomes
                        ' 100 plus that value.
                        intErr = fnCheckUsersShadowTableRecord(rowUserShadow, True)
                        If intErr Then
                            fnObrabotiUserShadow = 100 + intErr
                            Exit Function
                        End If

                        For Each dc As DataColumn In gdtUsers.Columns
                            rowUser.Item(dc.ColumnName) = rowUserShadow.Item(dc.ColumnName)
                        Next

                        Dim strName As String


                        ' Names must be unique across all users here, with no RedBr exclusion,
                        ' because the user is new.
                        strName = rowUser.Item("Name").ToString


                        If IsNothing(gdtUsers.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault) Then
                            ' On insert the new card IDs are compared with all card ID columns of
                            ' existing users. ID1 to ID3 of 0 are not checked.
                            Dim strIDs As String = CUInt(rowUser.Item("ID")).ToString
                            ' Builds the IN list. ID 500, ID1 0, ID2 700 and ID3 empty give "500,
                            ' 700". Each stored ID1 to ID3 column must also be nonzero to match,
                            ' so empty slots never clash.
                            For Each strCol As String In New String() {"ID1", "ID2", "ID3"}
                                If Not IsDBNull(rowUser.Item(strCol)) AndAlso CUInt(rowUser.Item(strCol)) <> 0 Then strIDs &= ", " & CUInt(rowUser.Item(strCol)).ToString
                            Next
                            If IsNothing(gdtUsers.Select("ID IN (" & strIDs & ") OR (ID1 IN (" & strIDs & ") AND ID1 <> 0) OR (ID2 IN (" & strIDs & ") AND ID2 <> 0) OR (ID3 IN (" & strIDs & ") AND ID3 <> 0)").FirstOrDefault) Then

                                ' RedBr is set to 0 before the add. After saving, the row is
                                ' looked up again by its unique name to read the RedBr it now has,
                                ' and that value is used for tasks and the event.
                                rowUser.Item("RedBr") = 0
                                rowUser.Item("LastChange") = dblLastChange

                                gdtUsers.Rows.Add(rowUser)

                                subDatabaseUpdate(gdtUsers, gaccdaUsers, gsqldaUsers)

                                garrTablesDate(enumTableNames.Users) = dblLastChange
                                fnWriteTableChangeDateToFile()

                                rowUser = gdtUsers.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault
                                ' If the name lookup fails after saving, the row is in the table
                                ' but no tasks or message are produced, and 199 is returned.
                                If Not IsNothing(rowUser) Then
                                    subWriteSistemEvent(CInt(rowUser.Item("RedBr")), 90001, 0, rowUser.Item("Name").ToString, "Server")


                                    TUser = CUInt(rowUser.Item("RedBr"))
                                    ' A new user has no old cards, so controllers get only an
                                    ' add-user task. Readers get one only when fingerprint data is
                                    ' present, unlike the update path.
                                    For Each rowDoorController As DataRow In gdtControlers.Rows
                                        Dim stPending As New stPendingUpdate
                                        stPending.Controller_or_Reader = CInt(rowDoorController.Item("RedBr"))
                                        stPending.Task = Tasks.AddUserToController
                                        stPending.User_or_ID = TUser
                                        listPendingUpdates.Add(stPending)
                                    Next

                                    Dim blnBio As Boolean
                                    For intCount = 0 To 9
                                        If Not IsDBNull(rowUser.Item("F" & intCount.ToString)) Then
                                            blnBio = True
                                            Exit For
                                        End If
                                    Next

                                    If blnBio Then
                                        For Each rowDoorReader As DataRow In gdtReaders.Rows
                                            If fnIsBiometryNOT_FOC(CInt(rowDoorReader.Item("Type"))) Then
                                                Dim stPendingUser As New stPendingUpdate
                                                stPendingUser.Controller_or_Reader = CInt(rowDoorReader.Item("RedBr"))
                                                stPendingUser.Task = Tasks.AddUserToBiometry
                                                stPendingUser.User_or_ID = TUser
                                                listPendingUpdates.Add(stPendingUser)
                                            End If
                                        Next
                                    End If


                                    Dim bufUserUpdate As List(Of Byte) = glistMessageForClient
                                    bufUserUpdate.Clear()
                                    bufUserUpdate.Add(115)
                                    bufUserUpdate.Add(1)
                                    ' The four header bytes carry
                                    ' gintClientWhoSentCommand_Operator (an Integer gives 4
                                    ' bytes), where the update and delete messages send zeros.
                                    bufUserUpdate.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

                                    Dim bufDataTable As Byte() = fnSerializeAndCompressDATAROW(rowUser)
                                    intCount = bufDataTable.Count
                                    bufUserUpdate.Add(CType(intCount And &HFF, Byte))
                                    intCount = intCount >> 8
                                    bufUserUpdate.Add(CType(intCount And &HFF, Byte))
                                    bufUserUpdate.AddRange(bufDataTable)
                                    subSendEventToAllClients()
                                    fnObrabotiUserShadow = 100
                                    Exit Function
                                End If
                                fnObrabotiUserShadow = 199
                                Exit Function
                            End If
                            fnObrabotiUserShadow = 102
                            Exit Function
                        End If
                        fnObrabotiUserShadow = 101
                        Exit Function
                    Case LastChange_Types.Delete
                    Case Else
                        Exit Try
                End Select

                ' Reached only through the empty Delete case. The shadow row supplies just the
                ' RedBr of the user to remove.
                Dim intRedBrDelete As Integer = CInt(rowUserShadow("RedBr"))
                Dim rowUserDelete As DataRow = gdtUsers.Rows.Find(intRedBrDelete)
                If Not IsNothing(rowUserDelete) Then
                    Dim uintID, uintID1, uintID2, uintID3 As UInteger
                    ' All values are copied out before Delete(), because a deleted DataRow's
                    ' current values can no longer be read.
                    uintID = CUInt(rowUserDelete.Item("ID"))
                    uintID1 = CUInt(rowUserDelete.Item("ID1"))
                    uintID2 = CUInt(rowUserDelete.Item("ID2"))
                    uintID3 = CUInt(rowUserDelete.Item("ID3"))

                    TUser = CUInt(rowUserDelete.Item("RedBr"))
                    Dim strName As String
                    strName = rowUserDelete.Item("Name").ToString


                    rowUserDelete.Delete()
                    subDatabaseUpdate(gdtUsers, gaccdaUsers, gsqldaUsers)
                    subWriteSistemEvent(intRedBrDelete, 90003, 0, strName, "Server")

                    ' Queued tasks are purged for the user and each nonzero card, the same way the
                    ' update path does it, before the delete tasks are added.
                    TID = uintID
                    listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)

                    If uintID1 Then
                        TID = uintID1
                        listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                    End If
                    If uintID2 Then
                        TID = uintID2
                        listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                    End If
                    If uintID3 Then
                        TID = uintID3
                        listPendingUpdates.RemoveAll(AddressOf FindTaskByID_or_User)
                    End If

                    ' Each controller gets a delete for ID and for each nonzero ID1 to ID3. No
                    ' add-user task is queued because the user is gone.
                    For Each rowDoorController As DataRow In gdtControlers.Rows
                        Dim stPending As New stPendingUpdate
                        stPending.Controller_or_Reader = CInt(rowDoorController.Item("RedBr"))
                        stPending.Task = Tasks.DeleteIDFromController
                        stPending.User_or_ID = uintID
                        listPendingUpdates.Add(stPending)

                        If uintID1 Then
                            Dim stPending1 As New stPendingUpdate
                            stPending1.Controller_or_Reader = stPending.Controller_or_Reader
                            stPending1.Task = Tasks.DeleteIDFromController
                            stPending1.User_or_ID = uintID1
                            listPendingUpdates.Add(stPending1)
                        End If
                        If uintID2 Then
                            Dim stPending2 As New stPendingUpdate
                            stPending2.Controller_or_Reader = stPending.Controller_or_Reader
                            stPending2.Task = Tasks.DeleteIDFromController
                            stPending2.User_or_ID = uintID2
                            listPendingUpdates.Add(stPending2)
                        End If
                        If uintID3 Then
                            Dim stPending3 As New stPendingUpdate
                            stPending3.Controller_or_Reader = stPending.Controller_or_Reader
                            stPending3.Task = Tasks.DeleteIDFromController
                            stPending3.User_or_ID = uintID3
                            listPendingUpdates.Add(stPending3)
                        End If

                    Next

                    ' Readers that pass fnIsBiometryNOT_FOC get a delete for ID only.
                    For Each rowDoorReader As DataRow In gdtReaders.Rows
                        If fnIsBiometryNOT_FOC(CInt(rowDoorReader.Item("Type"))) Then

                            Dim stPending As New stPendingUpdate
                            stPending.Controller_or_Reader = CInt(rowDoorReader.Item("RedBr"))
                            stPending.Task = Tasks.DeleteIDFromBiometry
                            stPending.User_or_ID = uintID
                            listPendingUpdates.Add(stPending)

                        End If
                    Next

                    ' The delete message has 115, 3, four zero bytes and the 4-byte RedBr, with no
                    ' length field.
                    Dim bufUserDelete As List(Of Byte) = glistMessageForClient
                    bufUserDelete.Clear()
                    bufUserDelete.Add(115)
                    bufUserDelete.Add(3)
                    bufUserDelete.AddRange(New Byte() {0, 0, 0, 0})
                    bufUserDelete.AddRange(BitConverter.GetBytes(intRedBrDelete))
                    ' Only the local reference is cleared. glistMessageForClient still holds the
                    ' bytes that subSendEventToAllClients sends.
                    bufUserDelete = Nothing
                    subSendEventToAllClients()
                    fnObrabotiUserShadow = 300
                    Exit Function
                End If
                ' No stored user has that RedBr, so nothing is changed.
                fnObrabotiUserShadow = 303

            End If
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
            ' The failure code depends on the operation that was running: 199 for insert, 299 for
            ' update, 399 for delete, and 999999999 for any other type.
            Select Case CType(rowUserShadow.Item("LastChange"), Byte)

                Case LastChange_Types.Insert
                    Return 199
                Case LastChange_Types.Update
                    Return 299
                Case LastChange_Types.Delete
                    Return 399
                Case Else
                    Return 999999999     'zastoj code
            End Select
        End Try
    End Function

    ''' <summary>
    ''' Runs once per time change because it first disables its own timer. The counters are based on
    ''' Now.Ticks, so after the clock moves they are restarted from the new time.
    ''' lngPullingCycleCounter is pushed one glngSekundaTick ahead, and a time push to all EWS is
    ''' requested.
    ''' </summary>
    Private Sub tmrSystemTimeChanged_Tick(sender As Object, e As EventArgs)
        Try
            tmrSystemTimeChanged.Enabled = False

            gblnSetTimeToAllEWS = True
            lngPullingCycleCounter = Now.Ticks + glngSekundaTick
            lngLastTimeFailedBiometry = Now.Ticks
            lngBeaconTimer = Now.Ticks
            subWriteSistemEvent(0, 10102, 0, "", "")

        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name + ", Exception: ," + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Disabling the timer on its first tick makes it a one-shot timeout. Its Enabled state is the
    ''' only thing this changes, and the next three routines work the same way.
    ''' </summary>
    Private Sub tmrEWSWaitForResponse_Tick(sender As Object, e As EventArgs)
        tmrEWSWaitForResponse.Enabled = False
    End Sub

    Private Sub tmrPortalWaitForResponse_Tick(sender As Object, e As EventArgs)
        tmrPortalWaitForResponse.Enabled = False
    End Sub
    Private Sub tmrClientWaitForResponse_Tick(sender As Object, e As EventArgs)
        tmrClientWaitForResponse.Enabled = False
    End Sub
    Private Sub tmrPendingConnectionWait_Tick(sender As Object, e As EventArgs)
        tmrPendingConnectionWait.Enabled = False
    End Sub

    ''' <summary>
    ''' This timer is left running, so each tick asks again for the time to be set on all EWS.
    ''' </summary>
    Private Sub tmrAutoTime_Tick(sender As Object, e As EventArgs)
        gblnSetTimeToAllEWS = True
    End Sub


    Private Sub tmrUsersShadowPool_Tick(sender As Object, e As EventArgs)
        tmrUsersShadowPool.Enabled = False
    End Sub

    ''' <summary>
    ''' One-shot: the first tick stops the timer and raises blnRestart.
    ''' </summary>
    Private Sub tmrReconect_Tick(sender As Object, e As EventArgs)
        tmrReconect.Enabled = False
        blnRestart = True

    End Sub

    ''' <summary>
    ''' One-shot: the first tick stops the timer and raises blnCheckGAPB.
    ''' </summary>
    Private Sub tmrGAPB_Tick(sender As Object, e As EventArgs)
        tmrGAPB.Enabled = False

        blnCheckGAPB = True
    End Sub

    ''' <summary>
    ''' Logs the change and, unless gblnPCgoingToSleep is set, starts tmrSystemTimeChanged. The
    ''' counter reset then happens on that timer's tick rather than right away.
    ''' </summary>
    Private Sub subPromenetoVreme(sender As Object, e As EventArgs)

        subWriteLog("System time changed")

        If Not gblnPCgoingToSleep Then
            tmrSystemTimeChanged.Enabled = True
        End If
    End Sub

End Class
