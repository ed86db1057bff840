' Handles two kinds of work for the communication form: driving GAPB groups of controllers over
' their portals, and applying client add, edit and delete commands to the holiday and shift
' tables. For GAPB, subCheckGAPB walks gdtGAPB and decides per group whether to start or stop it.
' It reports each change to every client. subUpdateGAPBUserLocation pushes one user's zone to the
' other controllers of a group; it reads the rowGAPBO, intReaderO, uintIDO and intControllerO
' fields, which must be set before it runs. The client-command handlers parse
' garrCommandFromClient, update the DataTable and database, log a system event and broadcast the
' change, returning a byte result code.
Option Strict On
Imports System.Threading
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Reflection

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Result code of the last client-command handler, shared by the holiday, shift and workgroup
    ''' dispatchers; any value other than the handler's own sub-code is sent back to the client as
    ''' an error.
    ''' </summary>
    Private byteServerresponse As Byte
#End Region

#Region "GAPB background Thread"
    ''' <summary>
    ''' Inputs to subUpdateGAPBUserLocation, filled by the caller beforehand: the controller the
    ''' event came from (skipped when sending), the user ID sent in the frame, the reader that
    ''' decides the zone, and the GAPB group row.
    ''' </summary>
    Private intControllerO As Integer
    Private uintIDO As UInteger
    Private intReaderO As Integer
    Private rowGAPBO As DataRow
    ''' <summary>
    ''' Sends a stop frame to each controller in the group, up to three tries each; a controller
    ''' counts as acknowledged when exactly one byte comes back. Returns False if any controller
    ''' gives no such reply on its third try or an exception occurs, so a True result means every
    ''' controller with a known portal answered.
    ''' </summary>
    Public Function fnStopGAPB(ByVal GAPBGroup As Integer) As Boolean
        Dim blnReturn As Boolean = True
        Try
            ' RedBr of the group is matched against each controller's GAPB column; a group with no
            ' controllers returns True without sending anything.
            For Each rowController As DataRow In gdtControlers.Select("GAPB = " & GAPBGroup.ToString)
                For intCounter As Integer = 0 To 2
                    ' gintPortal is the shared input that FindPortalBy_RedBr reads, so it must be
                    ' set before FindIndex; a controller whose portal is not found is skipped and
                    ' never marks the result as failed.
                    gintPortal = CInt(rowController.Item("Portal"))
                    gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If gintPortalConfig >= 0 Then
                        ' Frame is built as controller address, the bytes 2, 0, 76, 0, then the
                        ' fnCRC_EWS checksum computed over everything so far; 33 is inserted in
                        ' front and 10 appended only afterwards, so neither framing byte is
                        ' covered by the checksum.
                        With glistMessage
                            .Clear()
                            .AddRange(CType(rowController.Item("arrAdresa"), Byte()))
                            .Add(2)
                            .Add(0)
                            .Add(76)
                            .Add(0)
                            .AddRange(fnCRC_EWS(glistMessage))
                            .Insert(0, CByte(33))
                            .Add(CByte(10))
                        End With

                        ' Cleared before each send so the count check below sees only this try's
                        ' reply.
                        glistInData.Clear()

                        subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                        ' Exit For leaves only the retry loop; the outer loop goes on to the next
                        ' controller.
                        If glistInData.Count = 1 Then Exit For
                        If intCounter = 2 Then blnReturn = False
                    End If
                Next
            Next

            Return blnReturn
        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs over every GAPB group and reconciles its Active flag with its controllers. An enabled
    ''' active group is stopped once any of its controllers has Conected above 2. An enabled
    ''' inactive group is started when none of them does. A disabled group that is still active is
    ''' stopped. Each start or stop outcome is broadcast to all clients.
    ''' </summary>
    Public Sub subCheckGAPB()
        Dim byteEventNum As Byte

        Try
            Dim rowGAPB As DataRow

            For Each rowGAPB In gdtGAPB.Rows
                ' Reset per group so a group with no change sends no event.
                byteEventNum = 0

                If CBool(rowGAPB.Item("Enabled")) Then
                    If CBool(rowGAPB.Item("Active")) Then
                        ' Active is cleared before the stop is attempted, so a failed stop (event
                        ' 98) still leaves the group marked inactive and it will not be stopped
                        ' again on the next pass.
                        If gdtControlers.Select("Conected > 2 AND GAPB = " & rowGAPB.Item("RedBr").ToString).Count > 0 Then
                            rowGAPB("Active") = False
                            If fnStopGAPB(CInt(rowGAPB.Item("RedBr"))) Then
                                byteEventNum = 97
                            Else
                                byteEventNum = 98
                            End If
                        End If
                    Else
                        If gdtControlers.Select("Conected > 2 AND GAPB = " & rowGAPB.Item("RedBr").ToString).Count = 0 Then
                            ' On a failed start Active stays False, so the next pass tries to
                            ' start the group again.
                            If fnStartGAPB(CInt(rowGAPB.Item("RedBr"))) Then
                                rowGAPB.Item("LastOnlineTime") = Now()
                                rowGAPB("Active") = True
                                byteEventNum = 96
                            Else
                                byteEventNum = 98
                            End If
                        End If
                    End If
                Else
                    If CBool(rowGAPB("Active")) Then
                        rowGAPB("Active") = False
                        If fnStopGAPB(CInt(rowGAPB.Item("RedBr"))) Then
                            byteEventNum = 97
                        Else
                            byteEventNum = 98
                        End If
                    End If
                End If

                ' Client event layout: 55, the event number (96 started, 97 stopped, 98 failed),
                ' then the group RedBr as four BitConverter bytes.
                If byteEventNum <> 0 Then
                    With glistMessageForClient
                        .Clear()
                        .Add(55)
                        .Add(byteEventNum)
                        .AddRange(BitConverter.GetBytes(CInt(rowGAPB.Item("RedBr"))))
                    End With

                    subSendEventToAllClients()
                End If

            Next

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Tells every other controller of the group in rowGAPBO which zone user uintIDO is now in, so
    ''' that all controllers share the location. Each controller gets up to two tries. A single-byte
    ''' reply ends the retries, and if that byte is &amp;HF4 the group is marked inactive and
    ''' blnCheckGAPB is raised.
    ''' </summary>
    Public Sub subUpdateGAPBUserLocation()
        Try
            Dim Zone As Byte

            ' Zone 1 when intReaderO is listed in the group's comma-separated InReaders, otherwise
            ' 2; e.g. InReaders "3,7" with reader 7 gives 1, with reader 4 gives 2.
            If Split(rowGAPBO.Item("InReaders").ToString, ",").Contains(intReaderO.ToString) Then
                Zone = 1                'ulez
            Else
                Zone = 2                'izlez
            End If

            Dim rowController As DataRow
            ' The source controller is excluded so only the other controllers in the group are
            ' sent the update.
            For Each rowController In gdtControlers.Select("GAPB = " & rowGAPBO.Item("RedBr").ToString & " AND RedBr <> " & intControllerO.ToString)
                gintPortal = CInt(rowController.Item("Portal"))
                gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)

                If gintPortalConfig >= 0 Then
                    ' Frame: controller address, 6, 0, 75, the four user-ID bytes, the zone, then
                    ' the checksum; 33 and 10 are added around it after the checksum, as in
                    ' fnStopGAPB.
                    With glistMessage
                        .Clear()
                        .AddRange(CType(rowController.Item("arrAdresa"), Byte()))
                        .Add(6)
                        .Add(0)
                        .Add(75)
                        .AddRange(BitConverter.GetBytes(uintIDO))
                        .Add(Zone)
                        .AddRange(fnCRC_EWS(glistMessage))
                        .Insert(0, CByte(33))
                        .Add(CByte(10))
                    End With

                    For i As Integer = 0 To 1
                        glistInData.Clear()

                        subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                        If glistInData.Count = 1 Then
                            If glistInData(0) = &HF4 Then
                                rowGAPBO("Active") = False
                                blnCheckGAPB = True
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
#End Region

#Region "Holidays TA"
    ''' <summary>
    ''' Dispatches a holiday command by sub-code in byte 1 and reports any result other than the
    ''' expected sub-code to the sending client under table code 202; unknown sub-codes are ignored
    ''' silently.
    ''' </summary>
    Public Sub subObrabotiTAHoliday()
        Try
            'Byte 1 = подкоманда : 1 = add / 2 = edit / 3 = delete
            'Byte 2-3 = Data length

            Select Case garrCommandFromClient(1)
                Case 1
                    byteServerresponse = fnTAHolidaysAdd(garrCommandFromClient)
                    If byteServerresponse <> 1 Then subSendErrorMessageToClient(intClientNowLoop, 202, byteServerresponse)

                Case 2
                    byteServerresponse = fnTAHolidaysEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then subSendErrorMessageToClient(intClientNowLoop, 202, byteServerresponse)

                Case 3
                    byteServerresponse = fnTAHolidaysDelete(garrCommandFromClient)
                    If byteServerresponse <> 3 Then subSendErrorMessageToClient(intClientNowLoop, 202, byteServerresponse)

            End Select

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a holiday sent as a serialized row. Layout: bytes 2-3 are the payload length, low byte
    ''' first, and the payload starts at byte 4. Results are 1 on success, 254 for no row or a null
    ''' Name, 252 for a name already in use, 248 for a day and month already in use, and 253 on any
    ''' exception or failed reread/serialization.
    ''' </summary>
    Public Function fnTAHolidaysAdd(ByRef arrData() As Byte) As Byte
        Try
            Dim intSize As Integer
            Dim arrByte() As Byte
            Dim rowTAHoliday As DataRow

            ' Little-endian 16-bit length, e.g. bytes &H10, &H01 give 16 + 256 = 272 payload bytes
            ' copied from index 4; ConstrainedCopy throws if the array is shorter, which lands in
            ' the Catch and returns 253.
            intSize = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            ReDim arrByte(intSize - 1)
            Array.ConstrainedCopy(arrData, 4, arrByte, 0, intSize)
            rowTAHoliday = fnDeSerializeAndDeCompressDATAROW(arrByte, gdtHolidaysTA)

            If Not IsNothing(rowTAHoliday) Then
                '****name*****
                If IsDBNull(rowTAHoliday.Item("Name")) Then Return 254

                ' Single quotes in the name are doubled so the DataTable filter expression stays
                ' valid.
                If IsNothing(gdtHolidaysTA.Select("Name = '" & rowTAHoliday.Item("Name").ToString.Replace("'", "''") & "'").FirstOrDefault) Then

                    '*******DD.MM********
                    If Not IsNothing(gdtHolidaysTA.Select("Den = '" & rowTAHoliday.Item("Den").ToString & "' AND Mesec = " & rowTAHoliday.Item("Mesec").ToString).FirstOrDefault) Then Return 248

                    gdtHolidaysTA.Rows.Add(rowTAHoliday)
                    Dim strName As String = rowTAHoliday.Item("Name").ToString()
                    subDatabaseUpdate(gdtHolidaysTA, gaccdaHolidaysTA, gsqldaHolidaysTA)
                    ' Re-read by name after the database update, which works because the name was
                    ' just checked to be unique; the reread row supplies the RedBr used in the
                    ' system event.
                    rowTAHoliday = gdtHolidaysTA.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault

                    If Not IsNothing(rowTAHoliday) Then
                        subWriteSistemEvent(CInt(rowTAHoliday.Item("RedBr")), 84001, glistClients(intClientNowLoop).Operrator, rowTAHoliday.Item("Name").ToString, glistClients(intClientNowLoop).OperatorName)

                        'prprаќање на сите клиенти
                        'sd message
                        With glistMessageForClient
                            .Clear()
                            .Add(202)
                            .Add(1)                             '1= add / 2 = edit / 3 = delete

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

                            'data
                            Dim arrRowData() As Byte = fnSerializeAndCompressDATAROW(rowTAHoliday)
                            If Not IsNothing(arrRowData) Then
                                ' Only the low 16 bits of the length are sent, matching the 2-byte
                                ' length the client sent in.
                                .Add(CByte(arrRowData.Count And &HFF))
                                .Add(CByte((arrRowData.Count >> 8) And &HFF))
                                .AddRange(arrRowData)
                                subSendEventToAllClients()
                            Else
                                Return 253
                            End If
                        End With
                        ' 1 equals the add sub-code, which subObrabotiTAHoliday treats as success.
                        Return 1            'uspesno izmeneta vo baza
                    Else
                        Return 253
                    End If
                Else
                    Return 252

                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function
    ''' <summary>
    ''' Updates an existing holiday identified by the RedBr in the client row. Returns 2 on success,
    ''' 255 if no row has that RedBr, 254 if the payload does not deserialize, 252 for a name used
    ''' by another row, 248 for a day and month clash, and 253 on exceptions.
    ''' </summary>
    Public Function fnTAHolidaysEdit(ByRef arrData() As Byte) As Byte
        Dim rowServerTAHoliday, rowClientTAHoliday As DataRow
        Dim intSize, intRedBr As Integer
        Dim arrByte() As Byte
        Try
            intSize = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            ReDim arrByte(intSize - 1)
            Array.ConstrainedCopy(arrData, 4, arrByte, 0, intSize)
            rowClientTAHoliday = fnDeSerializeAndDeCompressDATAROW(arrByte, gdtHolidaysTA)

            If Not IsNothing(rowClientTAHoliday) Then
                intRedBr = CInt(rowClientTAHoliday.Item("RedBr"))
                rowServerTAHoliday = gdtHolidaysTA.Rows.Find(intRedBr)

                If Not IsNothing(rowServerTAHoliday) Then
                    ' The old name is kept before the changes are applied, so the system event
                    ' records the label the row had before the edit.
                    Dim strLabel As String = rowServerTAHoliday.Item("Name").ToString

                    '****name****
                    If Not IsDBNull(rowClientTAHoliday.Item("Name")) Then
                        If Not IsNothing(gdtHolidaysTA.Select("Name = '" & rowClientTAHoliday.Item("Name").ToString.Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then Return 252

                    End If

                    ' A day and month clash is tested on the values the row would end up with:
                    ' when only Den is sent it is paired with the server's Mesec, when only Mesec
                    ' is sent it is paired with the server's Den, and when both are sent both come
                    ' from the client. The row itself is always excluded through RedBr <>
                    ' intRedBr.
                    If Not IsDBNull(rowClientTAHoliday.Item("Den")) AndAlso IsDBNull(rowClientTAHoliday.Item("Mesec")) Then
                        '*******DD.MM********
                        If Not IsNothing(gdtHolidaysTA.Select("Den = '" & rowClientTAHoliday.Item("Den").ToString & "' AND Mesec = " & rowServerTAHoliday.Item("Mesec").ToString & " AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then Return 248

                    ElseIf Not IsDBNull(rowClientTAHoliday.Item("Mesec")) AndAlso IsDBNull(rowClientTAHoliday.Item("Den")) Then
                        If Not IsNothing(gdtHolidaysTA.Select("Den = '" & rowServerTAHoliday.Item("Den").ToString & "' AND Mesec = " & rowClientTAHoliday.Item("Mesec").ToString & " AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then Return 248

                    ElseIf Not IsDBNull(rowClientTAHoliday.Item("Mesec")) AndAlso Not IsDBNull(rowClientTAHoliday.Item("Den")) AndAlso Not IsNothing(gdtHolidaysTA.Select("Den = '" & rowClientTAHoliday.Item("Den").ToString & "' AND Mesec = " & rowClientTAHoliday.Item("Mesec").ToString & " AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then
                        Return 248

                    End If


                    ' Called before subDatabaseUpdate so the update sees whatever this call has
                    ' changed on the server row.
                    fnHasChangesInDATAROW_GetChanges(rowServerTAHoliday, rowClientTAHoliday)
                    subDatabaseUpdate(gdtHolidaysTA, gaccdaHolidaysTA, gsqldaHolidaysTA)
                    subWriteSistemEvent(CInt(rowServerTAHoliday.Item("RedBr")), 84002, glistClients(intClientNowLoop).Operrator, strLabel, glistClients(intClientNowLoop).OperatorName)

                    'sd poraka do site klienti
                    With glistMessageForClient
                        .Clear()
                        .Add(202)
                        .Add(2)                             '1= add / 2 = edit / 3 = delete

                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        'data
                        .Add(arrData(2))
                        .Add(arrData(3))
                        .AddRange(arrByte)

                        subSendEventToAllClients()
                    End With

                    Return 2
                Else
                    Return 255
                End If

            Else
                Return 254
            End If

        Catch ex As Exception
            Return 253
        End Try

    End Function
    ''' <summary>
    ''' Deletes the holiday whose RedBr is in bytes 2-5, low byte first. Returns 3 on success, 255
    ''' if it is not found, or 253 on exceptions, and broadcasts the same four bytes to all clients.
    ''' </summary>
    Public Function fnTAHolidaysDelete(ByRef arrData() As Byte) As Byte
        Dim rowServerTAHoliday As DataRow
        Dim intRedBr As Integer
        Try
            intRedBr = 0
            ' E.g. bytes 5, 1, 0, 0 give 5 + (1 << 8) = 261.
            For i As Integer = 0 To 3
                intRedBr = intRedBr + (CInt(arrData(i + 2)) << (i * 8))
            Next

            rowServerTAHoliday = gdtHolidaysTA.Rows.Find(intRedBr)
            If Not IsNothing(rowServerTAHoliday) Then
                ' The event is written before Delete while the row's RedBr and Name can still be
                ' read; reading them from a deleted row would throw.
                subWriteSistemEvent(CInt(rowServerTAHoliday.Item("RedBr")), 84003, glistClients(intClientNowLoop).Operrator, rowServerTAHoliday.Item("Name").ToString, glistClients(intClientNowLoop).OperatorName)
                rowServerTAHoliday.Delete()
                subDatabaseUpdate(gdtHolidaysTA, gaccdaHolidaysTA, gsqldaHolidaysTA)

                'sd poraka do site klienti
                With glistMessageForClient
                    .Clear()
                    .Add(202)
                    .Add(3)                             '1= add / 2 = edit / 3 = delete

                    .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    'data
                    .Add(arrData(2))
                    .Add(arrData(3))
                    .Add(arrData(4))
                    .Add(arrData(5))

                    subSendEventToAllClients()
                End With

                Return 3
            Else
                Return 255
            End If

        Catch ex As Exception
            Return 253
        End Try
    End Function
#End Region

#Region "Shift"
    ''' <summary>
    ''' Same dispatch as the holiday commands, for shifts, with errors reported under table code
    ''' 201.
    ''' </summary>
    Public Sub subObrabotiShift()
        Try
            Select Case garrCommandFromClient(1)
                Case 1
                    byteServerresponse = fnShiftAdd(garrCommandFromClient)
                    If byteServerresponse <> 1 Then subSendErrorMessageToClient(intClientNowLoop, 201, byteServerresponse)

                Case 2
                    byteServerresponse = fnShiftEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then subSendErrorMessageToClient(intClientNowLoop, 201, byteServerresponse)

                Case 3
                    byteServerresponse = fnShiftDelete(garrCommandFromClient)
                    If byteServerresponse <> 3 Then subSendErrorMessageToClient(intClientNowLoop, 201, byteServerresponse)

            End Select

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a shift with the same payload layout and result codes as fnTAHolidaysAdd, but with only
    ''' the name uniqueness check and no day and month check; it logs event 81001 and broadcasts
    ''' under 201.
    ''' </summary>
    Public Function fnShiftAdd(ByRef arrData() As Byte) As Byte
        Try
            Dim intSize As Integer
            Dim arrByte() As Byte
            Dim rowShift As DataRow

            intSize = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            ReDim arrByte(intSize - 1)
            Array.ConstrainedCopy(arrData, 4, arrByte, 0, intSize)
            rowShift = fnDeSerializeAndDeCompressDATAROW(arrByte, gdtShifts)

            If Not IsNothing(rowShift) Then
                '****name*****
                If IsDBNull(rowShift.Item("Name")) Then Return 254
                If IsNothing(gdtShifts.Select("Name = '" & rowShift.Item("Name").ToString.Replace("'", "''") & "'").FirstOrDefault) Then
                    gdtShifts.Rows.Add(rowShift)
                    Dim strName As String = rowShift.Item("Name").ToString()

                    subDatabaseUpdate(gdtShifts, gaccdaShifts, gsqldaShifts)

                    ' Re-selected by the name just verified unique, to obtain the stored row whose
                    ' RedBr is logged and broadcast.
                    rowShift = gdtShifts.Select("Name = '" & strName.Replace("'", "''") & "'").FirstOrDefault

                    If Not IsNothing(rowShift) Then
                        subWriteSistemEvent(CInt(rowShift.Item("RedBr")), 81001, glistClients(intClientNowLoop).Operrator, rowShift.Item("Name").ToString, glistClients(intClientNowLoop).OperatorName)

                        'prprаќање на сите клиенти
                        'sd message
                        With glistMessageForClient
                            .Clear()
                            .Add(201)
                            .Add(1)                             '1= add / 2 = edit / 3 = delete

                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

                            'data
                            Dim arrRowData() As Byte = fnSerializeAndCompressDATAROW(rowShift)
                            If Not IsNothing(arrRowData) Then
                                .Add(CByte(arrRowData.Count And &HFF))
                                .Add(CByte((arrRowData.Count >> 8) And &HFF))
                                .AddRange(arrRowData)
                                subSendEventToAllClients()
                            Else
                                Return 253
                            End If
                        End With
                        Return 1            'uspesno izmeneta vo baza
                    Else
                        Return 253
                    End If
                Else
                    Return 252
                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function
    ''' <summary>
    ''' Edits a shift by the RedBr in the client row. Unlike the holiday edit, the name clash is
    ''' checked before looking up the server row, so a clashing name returns 252 even if the RedBr
    ''' does not exist; no day and month check applies.
    ''' </summary>
    Public Function fnShiftEdit(ByRef arrData() As Byte) As Byte
        Dim rowServerShift, rowClientShift As DataRow
        Dim intSize, intRedBr As Integer
        Dim arrByte() As Byte
        Try
            intSize = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            ReDim arrByte(intSize - 1)
            Array.ConstrainedCopy(arrData, 4, arrByte, 0, intSize)
            rowClientShift = fnDeSerializeAndDeCompressDATAROW(arrByte, gdtShifts)

            If Not IsNothing(rowClientShift) Then
                intRedBr = CInt(rowClientShift.Item("RedBr"))

                '****Name****
                If Not IsDBNull(rowClientShift.Item("Name")) AndAlso Not IsNothing(gdtShifts.Select("Name = '" & rowClientShift.Item("Name").ToString.Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString).FirstOrDefault) Then Return 252

                rowServerShift = gdtShifts.Rows.Find(intRedBr)

                If Not IsNothing(rowServerShift) Then
                    ' Old name captured before changes are applied so event 81002 records the
                    ' label before the edit.
                    Dim strLabel As String = rowServerShift.Item("Name").ToString

                    fnHasChangesInDATAROW_GetChanges(rowServerShift, rowClientShift)
                    subDatabaseUpdate(gdtShifts, gaccdaShifts, gsqldaShifts)
                    subWriteSistemEvent(CInt(rowServerShift.Item("RedBr")), 81002, glistClients(intClientNowLoop).Operrator, strLabel, glistClients(intClientNowLoop).OperatorName)

                    'sd poraka do site klienti
                    With glistMessageForClient
                        .Clear()
                        .Add(201)
                        .Add(2)                             '1= add / 2 = edit / 3 = delete

                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        'data
                        .Add(arrData(2))
                        .Add(arrData(3))
                        .AddRange(arrByte)

                        subSendEventToAllClients()
                    End With

                    Return 2
                Else
                    Return 255
                End If

            Else
                Return 254
            End If

        Catch ex As Exception
            Return 253
        End Try
    End Function
    ''' <summary>
    ''' Deletes the shift whose RedBr is in bytes 2-5, low byte first, with the same results and
    ''' broadcast layout as fnTAHolidaysDelete.
    ''' </summary>
    Public Function fnShiftDelete(ByRef arrData() As Byte) As Byte
        Dim rowServerShift As DataRow
        Dim intRedBr As Integer
        Try
            intRedBr = 0
            For i As Integer = 0 To 3
                intRedBr = intRedBr + (CInt(arrData(i + 2)) << (i * 8))
            Next

            rowServerShift = gdtShifts.Rows.Find(intRedBr)
            If Not IsNothing(rowServerShift) Then
                ' Name is read before Delete because a deleted row's values can no longer be read,
                ' yet the event is written after the database update.
                Dim strRedBr As String = rowServerShift.Item("Name").ToString

                rowServerShift.Delete()
                subDatabaseUpdate(gdtShifts, gaccdaShifts, gsqldaShifts)
                subWriteSistemEvent(intRedBr, 81003, glistClients(intClientNowLoop).Operrator, strRedBr, glistClients(intClientNowLoop).OperatorName)

                'sd poraka do site klienti
                With glistMessageForClient
                    .Clear()
                    .Add(201)
                    .Add(3)                             '1= add / 2 = edit / 3 = delete

                    .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    'data
                    .Add(arrData(2))
                    .Add(arrData(3))
                    .Add(arrData(4))
                    .Add(arrData(5))

                    subSendEventToAllClients()
                End With

                Return 3
            Else
                Return 255
            End If

        Catch ex As Exception
            Return 253
        End Try
    End Function
#End Region

#Region "Workgroup"
    ''' <summary>
    ''' Dispatches workgroup commands by sub-code to fnWorkgroupAdd, fnWorkgroupEdit and
    ''' fnWorkgroupDelete, reporting results that differ from the sub-code under table code 200.
    ''' </summary>
    Public Sub subObrabotiWorkgroup()
        Try
            Select Case garrCommandFromClient(1)
                Case 1
                    byteServerresponse = fnWorkgroupAdd(garrCommandFromClient)
                    If byteServerresponse <> 1 Then subSendErrorMessageToClient(intClientNowLoop, 200, byteServerresponse)

                Case 2
                    byteServerresponse = fnWorkgroupEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then subSendErrorMessageToClient(intClientNowLoop, 200, byteServerresponse)

                Case 3
                    byteServerresponse = fnWorkgroupDelete(garrCommandFromClient)
                    If byteServerresponse <> 3 Then subSendErrorMessageToClient(intClientNowLoop, 200, byteServerresponse)

            End Select

        Catch ex As Exception
            subWriteLog(MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
#End Region

End Class
