' Handles reader-related client commands on the communication form: the dispatcher reads the
' action byte from the shared command buffer garrCommandFromClient and passes the current client
' index intClientNowLoop and a row from gdtReaders to the matching handler. Replies are assembled
' in the shared list glistMessageForClient immediately before each call to subSendEventToClient or
' subSendEventToAllClients, so each handler clears and refills it before sending. Reader edits
' copy the incoming non-null fields onto the stored row, save them, broadcast the edit and then
' reconfigure the controller or reader. Pending reader work is queued in listPendingUpdates, and
' the form fields TReader, TUser and TID carry the match keys into the RemoveAll predicates.
Imports System.IO.Ports
Imports System.Threading.Thread
Imports System.Net.Sockets
Imports System.Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Byte 1 of the command buffer picks the action, and most actions read a reader key with
    ''' BitConverter.ToInt32 at offset 2. If the key is not found in gdtReaders, the command is
    ''' dropped without a reply. Any exception is written to the log with the method name and is not
    ''' passed to the caller.
    ''' </summary>
    Public Sub subObrabotiReader()
        'Task = 7 readerCheckOnline
        'Task = 8 readerPropertiesRead
        'Task = 18 calibrateSensor
        Try
            ' Example: if byte 1 is 7 and bytes 2 to 5 decode to 12, the reader whose primary key
            ' is 12 is checked for being online.
            Select Case garrCommandFromClient(1)

                Case 2
                    byteServerresponse = fnReaderEdit(intClientNowLoop, garrCommandFromClient)
                    ' fnReaderEdit returns 2 on success. Any other code (253, 254 or 255) is sent
                    ' back to the requesting client as an error in group 4.
                    If byteServerresponse <> 2 Then 'editReader ok
                        subSendErrorMessageToClient(intClientNowLoop, 4, byteServerresponse)
                    End If
                Case 4
                    ' Rows.Find searches on the primary key of gdtReaders. Cases 7, 8 and 18
                    ' repeat this same lookup and silently skip unknown keys.
                    Dim intKey As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim rowReader As DataRow = gdtReaders.Rows.Find(intKey)

                    If Not rowReader Is Nothing Then
                        subConfigure_Readers(intClientNowLoop, rowReader)
                    End If
                Case 7
                    Dim intKey As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim rowReader As DataRow = gdtReaders.Rows.Find(intKey)

                    If Not rowReader Is Nothing Then
                        subCheckReaderOnline(intClientNowLoop, rowReader)
                    End If
                Case 8
                    Dim intKey As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim rowReader As DataRow = gdtReaders.Rows.Find(intKey)

                    If Not rowReader Is Nothing Then
                        subRead_Properties_From_BiometryReader(intClientNowLoop, rowReader)
                    End If
                Case 18
                    Dim intKey As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim rowReader As DataRow = gdtReaders.Rows.Find(intKey)

                    If Not rowReader Is Nothing Then
                        subCalibrateSensor(intClientNowLoop, rowReader)
                    End If
                Case 44
                    ' The form field intRecieveCommandFromClientX first holds the reader key and
                    ' is later reused as the loop counter. The buffer layout is: bytes 2 to 5
                    ' reader key, 6 to 9 controller ID, 10 to 13 card number, byte 14 a flag.
                    intRecieveCommandFromClientX = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim row As DataRow = gdtReaders.Rows.Find(intRecieveCommandFromClientX)
                    If Not IsNothing(row) Then
                        Dim iRecievedControllerID As Integer = BitConverter.ToInt32(garrCommandFromClient, 6)
                        Dim iRecievedCardNumber As Integer = BitConverter.ToInt32(garrCommandFromClient, 10)
                        Dim iRecievedFlagAbit As Byte = garrCommandFromClient(14)
                        ' On success the reply is 115, "V", the 4-byte card number, the flag,
                        ' glistInData(6) and then 384 bytes from glistInData indices 7 to 390.
                        ' That makes 392 bytes in total, so glistInData must hold at least 391
                        ' entries after the call.
                        If fnGet_Template_By_Swipe(row, iRecievedControllerID) Then
                            glistMessageForClient.Clear()
                            glistMessageForClient.Add(115)
                            glistMessageForClient.Add(Asc("V"))
                            glistMessageForClient.AddRange(BitConverter.GetBytes(iRecievedCardNumber))
                            glistMessageForClient.Add(iRecievedFlagAbit)
                            glistMessageForClient.Add(glistInData(6))
                            For intRecieveCommandFromClientX = 0 To 383
                                glistMessageForClient.Add(glistInData(intRecieveCommandFromClientX + 7))
                            Next
                        Else
                            ' If the template fetch fails, the reply is only 115, "W" and the card
                            ' number, with no template bytes.
                            glistMessageForClient.Clear()
                            glistMessageForClient.Add(115)
                            glistMessageForClient.Add(Asc("W"))
                            glistMessageForClient.AddRange(BitConverter.GetBytes(iRecievedCardNumber))
                        End If
                    Else
                        ' For an unknown reader, the reply sends Integer.MaxValue in place of the
                        ' card number, so the client can tell this case apart from a failed fetch
                        ' for a real card.
                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(115)
                        glistMessageForClient.Add(Asc("W"))
                        glistMessageForClient.AddRange(BitConverter.GetBytes(Integer.MaxValue))
                    End If
                    ' A single send serves all three branches, because each branch has already
                    ' left its reply in glistMessageForClient.
                    subSendEventToClient(intClientNowLoop)

                Case 48 'readerSearchDevices
                    subSearchDevices(intClientNowLoop, 4)
                Case 49 'memory
                    subReadersMemoryStatus(intClientNowLoop)
                Case 50 'biometryUsersDeleteAllFingers
                    subDeleteAllFingers(stRecieveCommandFromClientX)
                Case 52 'upload users to biometry readers
                    subUploadUsersToBiometryReader()
                Case 56
                    subDeleteExpiredUsersFromReaders()
            End Select

        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", " & _
                        "Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The payload has a 16-bit length in bytes 2 and 3, low byte first, followed by the serialized
    ''' and compressed row from offset 4. Return codes: 2 success, 254 the row could not be
    ''' deserialized, 255 no stored reader has that key, 253 an exception occurred.
    ''' </summary>
    Friend Function fnReaderEdit(ByVal intClient As Integer, ByRef arrData() As Byte) As Byte
        Dim intsizeRow As Integer
        Dim kolonaname As String
        Dim rowNewfn As DataRow
        Dim rowOldfn As DataRow
        Dim rowByte As Byte()
        Dim strReaderName As String
        Dim booleanReconfigureEWSNeeded As Boolean = False
        Dim booleanResetNeeded As Boolean = False
        Try
            ' Example: arrData(2) = 16 and arrData(3) = 1 give 16 + 256 = 272 payload bytes.
            intsizeRow = arrData(2) + (CInt(arrData(3)) << 8)
            ReDim rowByte(0 To intsizeRow - 1)

            ' If the buffer is shorter than 4 + intsizeRow, this throws, and the catch turns the
            ' error into return code 253.
            Array.ConstrainedCopy(arrData, 4, rowByte, 0, intsizeRow)
            rowNewfn = fnDeSerializeAndDeCompressDATAROW(rowByte, gdtReaders)

            If IsNothing(rowNewfn) Then
                Return 254 'Artiklot ne e editiran.
            End If

            ' The RedBr value of the incoming row is the primary key used to find the stored row.
            ' That key is never overwritten.
            Dim intRedBr As Integer = rowNewfn("RedBr")
            rowOldfn = gdtReaders.Rows.Find(intRedBr)

            If IsNothing(rowOldfn) Then
                Return 255 'Artiklot ne postoi. Sigurno vek e izbrisan.
            End If

            ' The name is captured before the copy loop, so the system event records the reader's
            ' name from before the edit.
            strReaderName = rowOldfn("Name").ToString()
            For Each col As DataColumn In gdtReaders.Columns
                kolonaname = col.ColumnName
                ' A DBNull value in the incoming row means "leave unchanged", so no column can be
                ' set to null through this path.
                If IsDBNull(rowNewfn(kolonaname)) Then Continue For
                If kolonaname = "RedBr" Then Continue For
                ' The flags are set whenever a column arrives non-null, even if its value is
                ' unchanged. Type, WType and EntryMode set both flags; the other cases set only
                ' one.
                Select Case kolonaname
                    Case "Type"
                        booleanReconfigureEWSNeeded = True
                        booleanResetNeeded = True
                        'First do the taska i posle azuriraj podatocite vo tabelata.
                        'Mora tuka bidejci ja upisuva podatocuta vo rowOld
                        subChangeReaderType(rowOldfn, rowNewfn)
                        rowOldfn("LastTimeFailed") = False 'mislam dek ne vredi vo ovoj slucaj
                    Case "WType"
                        'Ne bi trebalo da dojde do vmesuvanje na EWS2 ili EXTZ
                        'Samo na MELNEZO, PARKSHARE, PDC2000 ...
                        booleanReconfigureEWSNeeded = True
                        booleanResetNeeded = True
                    Case "EntryMode"
                        booleanReconfigureEWSNeeded = True
                        booleanResetNeeded = True
                    Case "Door"
                        booleanReconfigureEWSNeeded = True
                    Case "FATZ"
                        booleanReconfigureEWSNeeded = True
                    Case "BypassAPB"
                        booleanReconfigureEWSNeeded = True
                    Case "AccessByTZ"
                        booleanReconfigureEWSNeeded = True
                    Case "AccessDeniedAllowed"
                        booleanReconfigureEWSNeeded = True
                    Case "DeniedBlockTime"
                        booleanReconfigureEWSNeeded = True
                    Case "FAByTZ"
                        booleanReconfigureEWSNeeded = True
                    Case "UsersRequired"
                        booleanReconfigureEWSNeeded = True
                    Case "ChannelAssigment1"
                        booleanReconfigureEWSNeeded = True
                    Case "ChannelAssigment2"
                        booleanReconfigureEWSNeeded = True
                    Case "ChannelAssigment3"
                        booleanReconfigureEWSNeeded = True
                    Case "ChannelAssigment4"
                        booleanReconfigureEWSNeeded = True
                    Case "DisplayAddress"
                        booleanReconfigureEWSNeeded = True
                    Case "DisplaySendCard"
                        booleanReconfigureEWSNeeded = True
                    Case "DisplayEventCodeExpiry"
                        booleanReconfigureEWSNeeded = True
                    Case "DisplayCardExpiry"
                        booleanReconfigureEWSNeeded = True
                    Case "Serial"
                        booleanResetNeeded = True
                    Case "BuzzerLevel"
                        booleanResetNeeded = True
                    Case "SendWrongFinger"
                        booleanResetNeeded = True
                    Case "WrongFingerID"
                        booleanResetNeeded = True
                    Case "SendWrongKeycode"
                        booleanResetNeeded = True
                    Case "WrongKeycodeID"
                        booleanResetNeeded = True
                    Case "ASendWiegand"
                        booleanResetNeeded = True
                    Case "BSendWiegand"
                        booleanResetNeeded = True
                    Case "AID"
                        booleanResetNeeded = True
                    Case "BID"
                        booleanResetNeeded = True
                    Case "SecurityLevel"
                        booleanResetNeeded = True
                    Case "Sensitivity"
                        booleanResetNeeded = True
                    Case "BackLight"
                        booleanResetNeeded = True
                    Case "PINLength"
                        booleanResetNeeded = True
                End Select
                ' Every non-null column except RedBr is copied. A "Type" value has already been
                ' handed to subChangeReaderType while rowOldfn still held the old type.
                rowOldfn(kolonaname) = rowNewfn(kolonaname)
            Next

            ' The merged table is saved through the access and SQL adapters. Event 46002 is then
            ' logged with the reader key, the operator and the name from before the edit.
            subDatabaseUpdate(gdtReaders, gaccdaReaders, gsqldaReaders)
            subWriteSistemEvent(rowOldfn("RedBr"), 46002, glistClients(intClientNowLoop).Operrator, strReaderName, glistClients(intClientNowLoop).OperatorName)

            'Loop trough all clients and send them info about edit of reader
            'Send info to all users
            With glistMessageForClient
                ' The broadcast is 4, 2, the 4-byte operator ID, the two original length bytes and
                ' the original serialized row. Other clients therefore receive the incoming
                ' payload, not the merged row.
                .Clear()
                .Add(4) 'CMD
                .Add(2)
                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                .Add(arrData(2))
                .Add(arrData(3))
                .AddRange(rowByte)
            End With

            subSendEventToAllClients()

            ' Reconfiguration runs after the broadcast and reads "Controller" from the already
            ' updated row.
            If booleanReconfigureEWSNeeded = True Then
                subSetupEWS2(rowOldfn("Controller"))
            End If
            If booleanResetNeeded = True Then
                ' The reset decision uses the reader's new Type, so a reader that is no longer
                ' biometric is not reconfigured here.
                If fnIsBiometry(rowOldfn("Type")) Then
                    subConfigure_Readers(intClient, rowOldfn)
                End If
            End If

            Return 2
        Catch ex As Exception
            Return 253
        End Try
    End Function

    ''' <summary>
    ''' The biometric category of the old and new types is compared with fnIsBiometryNOT_FOC. Going
    ''' from biometric to non-biometric drops the reader's queued tasks; going from non-biometric to
    ''' biometric queues task 100 for every user row; staying in the same category changes nothing.
    ''' On Error Resume Next makes a failing statement be skipped silently.
    ''' </summary>
    Public Sub subChangeReaderType(ByRef rowOld As DataRow, ByRef rowNew As DataRow)
        'Vo sigurnost da go izbriseme readerot go NEW
        On Error Resume Next

        Dim byteTypeN As Integer = rowNew("Type")
        Dim byteTypeO As Integer = rowOld("Type")
        'Da proverime dali prethodniot reader bil Biometrija so korisnici
        If fnIsBiometryNOT_FOC(byteTypeO) Then
            'prethodniot bil biometrija
            'Dali noviot ne e
            If Not fnIsBiometryNOT_FOC(byteTypeN) Then
                'da go izbrisheme gistoto task vo listata
                TReader = rowOld("RedBr")
                ' TReader is set first because a RemoveAll predicate receives only the list item,
                ' so the reader key has to travel through the form field.
                listPendingUpdates.RemoveAll(AddressOf FindTaskByReader)
            End If
        Else
            'prethodniot ne bil biometrija so korisnici
            'Dali noviot e
            If fnIsBiometryNOT_FOC(byteTypeN) Then
                'Da go dodademe task zatoa sto za sekoj korisnik mora da napravime update
                TReader = rowOld("RedBr")

                ' Example: with 50 rows in gdtUsers, 50 entries with Task 100 are added for this
                ' reader.
                For Each row As DataRow In gdtUsers.Rows
                    Dim stPendingUpdateX As New stPendingUpdate
                    stPendingUpdateX.Controller_or_Reader = TReader
                    stPendingUpdateX.Task = 100 'UpdateKorisnik
                    stPendingUpdateX.User_or_ID = row("RedBr")
                    listPendingUpdates.Add(stPendingUpdateX)
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Layout: bytes 2 to 5 hold a count N, followed by N reader keys at offsets 6, 10, 14 and so
    ''' on. A count of zero or less ends the method with no reply.
    ''' </summary>
    Public Sub subDeleteExpiredUsersFromReaders()
        Try
            Dim IntCount As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
            If IntCount <= 0 Then
                Exit Sub
            End If

            Dim intIndex As Integer
            Dim rowReader As DataRow

            ' For N = 3 the limit is 14, so the keys are read at 6, 10 and 14. Reusing IntCount
            ' inside the loop does not change the number of passes, because a VB For limit is
            ' evaluated once when the loop starts.
            For intIndex = 2 + 4 To IntCount * 4 + 2 Step 4
                IntCount = BitConverter.ToInt32(garrCommandFromClient, intIndex)
                rowReader = gdtReaders.Rows.Find(IntCount)
                If Not IsNothing(rowReader) Then
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(4)
                    glistMessageForClient.Add(56)
                    ' The reply is 4, 56, then 255 on success or 0 on failure, then the reader
                    ' key. It is sent only for biometric readers, although every reader that is
                    ' found is processed.
                    If (fnDeleteExpiredUsersFromReader(rowReader)) Then
                        glistMessageForClient.Add(255)
                    Else
                        glistMessageForClient.Add(0)
                    End If

                    If fnIsBiometryNOT_FOC(rowReader("Type")) Then
                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowReader("RedBr"))))
                        subSendEventToClient(intClientNowLoop)
                    End If
                End If
            Next
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", " & _
                        "Exception: ," & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' These are match keys read by the RemoveAll predicates, and they are assigned just before
    ''' each RemoveAll call.
    ''' </summary>
    Dim TReader As Integer
    Dim TUser As UInt32
    Dim TID As UInt32
    ''' <summary>
    ''' For each user whose Stop date is more than a day in the past, this removes the queued tasks
    ''' for that reader and user, then for biometric readers queues task 101 keyed by the user's ID
    ''' (task 100 uses RedBr). It returns False only when an exception stops the scan, for example
    ''' when CDate fails on a null Stop.
    ''' </summary>
    Public Function fnDeleteExpiredUsersFromReader(ByRef rowR As DataRow) As Boolean
        Try
            TReader = rowR("RedBr")
            'Parsiraj gi site korisnici dali ima i ili vizueli taki koi vrakjaat greska
            For Each rowUsers As DataRow In gdtUsers.Rows

                ' Example: if Now is 10:00, a Stop value of 09:00 the previous day counts as
                ' expired, while 11:00 the previous day does not.
                If CDate(rowUsers("Stop")) < Now.AddDays(-1) Then
                    TUser = rowUsers("RedBr")
                    TID = rowUsers("ID")
                    ' Removal happens for every reader type, so a non-biometric reader only loses
                    ' its queued tasks and gets no task 101.
                    listPendingUpdates.RemoveAll(AddressOf FindTaskBy_Reader_and_User_or_ID)
                    If fnIsBiometryNOT_FOC(rowR("Type")) Then
                        Dim stPendingUpdateX As New stPendingUpdate
                        stPendingUpdateX.Controller_or_Reader = TReader
                        stPendingUpdateX.Task = 101
                        stPendingUpdateX.User_or_ID = TID
                        listPendingUpdates.Add(stPendingUpdateX)
                    End If

                End If
            Next

            Return True
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", " & "Exception: ," & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Layout: byte 1 command, bytes 2 to 5 reader key, bytes 6 to 9 data length, and the data from
    ''' offset 10. All clients are told "N" before the transfer and "O" with the result byte after
    ''' it.
    ''' </summary>
    Private Sub subObrabotiFirmwareUpdate()
        Try
            Dim byteCommand As Byte = garrCommandFromClient(1)
            Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
            Dim intDataLength As Integer = BitConverter.ToInt32(garrCommandFromClient, 6)
            ' This check keeps the copy inside the buffer. Example: a 1034-byte buffer allows up
            ' to 1024 data bytes; a length of 1025 throws, is logged, and nothing is broadcast.
            If intDataLength < 0 OrElse intDataLength > garrCommandFromClient.Length - 10 Then
                Throw New ArgumentOutOfRangeException("intDataLength")
            End If
            'send to all clients
            glistMessageForClient.Clear()
            glistMessageForClient.Add(10) 'CMD
            glistMessageForClient.Add(byteCommand) 'Dataset to update
            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
            glistMessageForClient.Add(Asc("N"))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intRedBr))

            subSendEventToAllClients()

            Dim bytedataToSend() As Byte
            ' A length of 0 produces an empty array, which is still passed to fnFirmwareUpdate.
            ReDim bytedataToSend(0 To intDataLength - 1)
            Array.ConstrainedCopy(garrCommandFromClient, 10, bytedataToSend, 0, bytedataToSend.Length)
            ' The call is synchronous, so the "O" broadcast waits until fnFirmwareUpdate returns
            ' its result byte.
            Dim byteResult As Byte = fnFirmwareUpdate(garrCommandFromClient(1), intRedBr, bytedataToSend)

            glistMessageForClient.Clear()
            glistMessageForClient.Add(10) 'CMD
            glistMessageForClient.Add(byteCommand) 'Dataset to update
            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
            glistMessageForClient.Add(Asc("O"))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intRedBr))
            glistMessageForClient.Add(byteResult)

            subSendEventToAllClients()

        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", " & _
                        "Exception: ," & ex.Message)
        End Try
    End Sub
End Class
