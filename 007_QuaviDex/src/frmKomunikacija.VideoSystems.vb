Imports System.Text
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.ComponentModel
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the loop that sends queued video events to the configured video systems.
    ''' subObrabotiVideoSystem asks it to cancel before any video system change, and afterwards it
    ''' is started again so it rebuilds its web clients from the edited table.
    ''' </summary>
    Friend WithEvents bvVideoSystem As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Deletes old events for databases other than Access. subObrabotiStorage starts it with a
    ''' DeleteEventsArguments value, and a request that arrives while it is busy gets reply 141
    ''' instead of a second run.
    ''' </summary>
    Friend WithEvents bvDeleteEvents As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' These four values are sent with intEventO, intControllerO and intReaderO as four-byte fields
    ''' of the scenario message built in subRunScenarioAtClients, so their order here matters less
    ''' than their order there.
    ''' </summary>
    Dim intUserO As Integer
    Dim intDoorO As Integer
    Dim intFIO As Integer
    Dim intFOO As Integer

#Region "SubProcedures"
    'vo slucaj programa da razmenuva zvuk, online ili exe veze
    Public Sub subRunExeScenario(ByRef rowScenario As DataRow)
        ' Starts the program named in ExeFile only when RunExe is set and the file exists; a
        ' missing file is skipped without a log entry, while a failed start or a column that does
        ' not convert is logged and not raised.
        Try
            If CBool(rowScenario("RunExe")) Then
                Dim strFileName As String = rowScenario("ExeFile").ToString
                If IO.File.Exists(strFileName) Then
                    Dim strExeArgs As String = rowScenario("ExeArguments").ToString
                    ' An empty ExeArguments starts the program with no arguments at all rather
                    ' than with an empty argument string.
                    If strExeArgs.Length = 0 Then
                        Process.Start(strFileName)
                    Else
                        Process.Start(strFileName, strExeArgs)
                    End If
                End If
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & _
                        ", Exception: " & " ," & ex.Message)
        End Try
    End Sub
    Public Sub subPlaySoundScenario(ByRef rowScenario As DataRow)
        Try
            ' The sound is played on the server only when both PlaySound and PlayAtServer are set,
            ' so a scenario meant only for clients makes no sound here.
            If CBool(rowScenario("PlaySound")) AndAlso CBool(rowScenario("PlayAtServer")) Then
                ' PlayTimes picks the action: 0 stops the sound that is playing, 1 plays the file
                ' once, and any other value loops it in the background until a later call stops
                ' it.
                If CByte(rowScenario("PlayTimes")) = 0 Then
                    My.Computer.Audio.Stop()
                Else
                    ' Sound files are looked up in the Sounds folder beside the executable, so
                    ' Sound = alarm.wav reads <app folder>\Sounds\alarm.wav. A missing file plays
                    ' nothing and logs nothing.
                    Dim strFileName As String = My.Application.Info.DirectoryPath & _
                    "\Sounds\" & rowScenario("Sound").ToString
                    If IO.File.Exists(strFileName) Then
                        If CByte(rowScenario("PlayTimes")) = 1 Then
                            My.Computer.Audio.Play(strFileName, AudioPlayMode.Background)
                        Else
                            'ja zaciklam skripta za zvukot na server
                            My.Computer.Audio.Play(strFileName, AudioPlayMode.BackgroundLoop)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & _
                        ", Exception: " & " ," & ex.Message)
        End Try
    End Sub
    Public Sub subRunScenarioAtClients(ByVal intScenario As Integer, ByVal intOperator As Integer)
        ' Nothing is built or sent when no client is connected.
        If glistClients.Count > 0 Then
            ' glistMessageForClient is one shared buffer, so it is cleared before building. The
            ' message is two header bytes followed by nine Int32 values from BitConverter, 2 + 9 ×
            ' 4 = 38 bytes in all, and clients read the fields in this order.
            glistMessageForClient.Clear()
            glistMessageForClient.Add(56)
            glistMessageForClient.Add(130)
            glistMessageForClient.AddRange(BitConverter.GetBytes(intScenario))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intOperator))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intEventO))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intControllerO))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intDoorO))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intReaderO))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intFIO))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intFOO))
            glistMessageForClient.AddRange(BitConverter.GetBytes(intUserO))
            subSendEventToAllClients()
        End If
    End Sub
#End Region
#Region "Obrabotka klienti"
    Public Sub subObrabotiVideoSystem()
        Try
            ' The worker builds its web clients once at start, so it is stopped before the table
            ' changes. A change then takes effect only after the worker has restarted.
            If bvVideoSystem.IsBusy Then
                bvVideoSystem.CancelAsync()
            End If
            ' Byte 1 selects add, edit or delete. Each function returns its own action number (1,
            ' 2 or 3) on success, and any other value is forwarded to the sending client as an
            ' error in group 7.
            Select Case garrCommandFromClient(1)
                Case 1
                    byteServerresponse = fnVideoSystemAdd(garrCommandFromClient)
                    If byteServerresponse <> 1 Then
                        subSendErrorMessageToClient(intClientNowLoop, 7, byteServerresponse)
                    End If
                Case 2
                    byteServerresponse = fnVideoSystemEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then
                        subSendErrorMessageToClient(intClientNowLoop, 7, byteServerresponse)
                    End If
                Case 3
                    byteServerresponse = fnVideoSystemDelete(garrCommandFromClient)
                    If byteServerresponse <> 3 Then
                        subSendErrorMessageToClient(intClientNowLoop, 7, byteServerresponse)
                    End If
            End Select
            ' the first video system starts the worker; later changes restart it from RunWorkerCompleted
            If Not bvVideoSystem.IsBusy AndAlso gdtVideoSystems.Rows.Count > 0 Then bvVideoSystem.RunWorkerAsync()
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & _
                        ", Exception: ," & ex.Message)
        End Try
    End Sub
    Public Function fnVideoSystemAdd(ByRef arrData() As Byte) As Byte
        Dim intLength As Integer
        Dim byteData() As Byte
        Try
            ' Bytes 2 and 3 hold the payload length with the low byte first, so 0x10 and 0x02 give
            ' 16 + 2 × 256 = 528 bytes, copied from offset 4.
            intLength = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            ReDim byteData(intLength - 1)
            ' ConstrainedCopy throws when the command is shorter than 4 + length, and the Catch
            ' then returns 253. A length of 0 makes ReDim throw in the same way.
            Array.ConstrainedCopy(arrData, 4, byteData, 0, intLength)
            'dekompresiraj i deserializiraj  
            Dim rowVideoSystem As DataRow = fnDeSerializeAndDeCompressDATAROW(byteData, gdtVideoSystems)
            If IsNothing(rowVideoSystem) = False Then
                ' Names must be unique. A null name returns 254 and an existing name returns 252.
                ' Single quotes are doubled so a name such as O'Hara stays a valid literal in the
                ' Select filter.
                If IsDBNull(rowVideoSystem("Name")) = False Then
                    Dim rowX As DataRow = gdtVideoSystems.Select("Name = '" & _
                                                                 Replace(rowVideoSystem("Name").ToString, "'", "''") & "'").FirstOrDefault
                    If IsNothing(rowX) = True Then
                        gdtVideoSystems.Rows.Add(rowVideoSystem)
                        Dim strNaziv As String = rowVideoSystem("Name").ToString
                        'update onlu DB table and get new row
                        subDatabaseUpdate(gdtVideoSystems, gaccdaVideoSystems, gsqldaVideoSystems)
                        rowX = gdtVideoSystems.Select("Name = '" & Replace(strNaziv, "'", "''") & "'").FirstOrDefault
                        ' The addition is logged under the new RedBr and the client's operator.
                        ' Then every client gets a group 7, action 1 message that carries the
                        ' operator and the serialized row.
                        subWriteSistemEvent(CInt(rowX("RedBr")), 57001, _
                                            glistClients.Item(intClientNowLoop).Operrator, _
                                            rowX("Name").ToString, glistClients.Item(intClientNowLoop).OperatorName)
                        If IsNothing(rowX) = False Then
                            With glistMessageForClient
                                .Clear()
                                .Add(7)
                                .Add(1)
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                Dim byteDataRow() As Byte = fnSerializeAndCompressDATAROW(rowX) 'vrati serijalizirana i kompresirana niza od byte od datarow
                                If IsNothing(byteDataRow) = False Then
                                    ' The row length goes out as two bytes, low byte first,
                                    ' matching the request framing; a 600-byte row is sent as 0x58
                                    ' then 0x02.
                                    .Add(CByte(byteDataRow.Count And &HFF))
                                    .Add(CByte((byteDataRow.Count >> 8) And &HFF))
                                    .AddRange(byteDataRow)
                                    subSendEventToAllClients()
                                    Return 1
                                Else
                                    Return 253
                                End If
                            End With
                        Else
                            Return 253
                        End If
                    Else
                        Return 252
                    End If
                Else
                    Return 254
                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function
    Public Function fnVideoSystemEdit(ByRef arrData() As Byte) As Byte
        Dim intLength As Integer
        Dim byteData() As Byte
        Try
            ' The framing is the same as in fnVideoSystemAdd: two length bytes, low byte first,
            ' then the compressed row from offset 4.
            intLength = CInt(arrData(2)) + (CInt(arrData(3)) << 8)
            ReDim byteData(intLength - 1)
            Array.ConstrainedCopy(arrData, 4, byteData, 0, intLength)
            'dekompresiraj i deserializiraj  
            Dim rowVideoSystem As DataRow = fnDeSerializeAndDeCompressDATAROW(byteData, gdtVideoSystems)
            If IsNothing(rowVideoSystem) = False Then
                ' RedBr picks the row to change. The uniqueness check leaves that row out, so
                ' keeping the same name is allowed, while taking another system's name returns
                ' 252. A null name skips the check.
                Dim intRedBr As Integer = CInt(rowVideoSystem("RedBr"))
                If IsDBNull(rowVideoSystem("Name")) = False Then
                    Dim rowX As DataRow = gdtVideoSystems.Select("Name = '" & _
                                                                 Replace(rowVideoSystem("Name").ToString, "'", "''") & "' AND RedBr <> " & intRedBr.ToString).FirstOrDefault
                    If IsNothing(rowX) = False Then
                        Return 252
                    End If
                End If
                ' An unknown RedBr returns 255 and nothing is saved.
                Dim rowSet As DataRow = gdtVideoSystems.Rows.Find(intRedBr)
                If IsNothing(rowSet) = False Then
                    ' The old name is read before the received values are applied, so the log
                    ' records the name the system had before the edit.
                    Dim strStaroIme As String = rowSet("Name").ToString
                    fnHasChangesInDATAROW_GetChanges(rowSet, rowVideoSystem)
                    'update onlu DB table and get new row
                    subDatabaseUpdate(gdtVideoSystems, gaccdaVideoSystems, gsqldaVideoSystems)
                    subWriteSistemEvent(CInt(rowSet("RedBr")), 57002, _
                     glistClients.Item(intClientNowLoop).Operrator, strStaroIme, glistClients.Item(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        .Add(7)
                        .Add(2) 'change
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        ' Clients get the payload bytes and the two length bytes exactly as the
                        ' sender sent them, not a fresh serialization of the saved row.
                        .Add(arrData(2))   'length1
                        .Add(arrData(3))   'length2
                        .AddRange(byteData)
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
    Public Function fnVideoSystemDelete(ByRef arrData() As Byte) As Byte
        Try
            Dim intRedBr As Integer = 0
            ' RedBr arrives as four bytes at offset 2, low byte first; bytes 5, 1, 0, 0 give 5 + 1
            ' × 256 = 261.
            For i As Integer = 0 To 3
                intRedBr += CInt(arrData(i + 2)) << (i * 8)
            Next i
            Dim rowSet As DataRow = gdtVideoSystems.Rows.Find(intRedBr)
            If IsNothing(rowSet) = False Then
                ' A system that any camera still references is kept and 249 is returned, so each
                ' camera's VideoSystem keeps pointing at an existing row for the video worker's
                ' lookup.
                If IsNothing(gdtCameras.Select("VideoSystem = " & intRedBr.ToString).FirstOrDefault) Then
                    ' The name is read before Delete, because the current values of a deleted
                    ' DataRow can no longer be read. The database row is removed only by the
                    ' subDatabaseUpdate call that follows.
                    Dim strStaroIme As String = rowSet("Name").ToString
                    rowSet.Delete()
                    'update onlu DB table and get new row
                    subDatabaseUpdate(gdtVideoSystems, gaccdaVideoSystems, gsqldaVideoSystems)
                    subWriteSistemEvent(intRedBr, 57003, _
                    glistClients.Item(intClientNowLoop).Operrator, strStaroIme, glistClients.Item(intClientNowLoop).OperatorName)
                    With glistMessageForClient
                        .Clear()
                        .Add(7)
                        .Add(3) 'delete
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        ' The four RedBr bytes are echoed as received, so clients remove the row
                        ' with the same key.
                        .Add(arrData(2))   'length1
                        .Add(arrData(3))   'length2
                        .Add(arrData(4))   'length3
                        .Add(arrData(5))   'length4
                        subSendEventToAllClients()
                    End With
                    Return 3
                Else
                    Return 249
                End If
            Else
                Return 255
            End If
        Catch ex As Exception
            Return 253
        End Try
    End Function
    Private Sub subObrabotiCamera()
        Try
            ' Unlike the video system functions, each branch here sends its own error to the
            ' requesting client in group 8. Success is announced to all clients in a group 8
            ' message whose second byte repeats the action.
            Select Case garrCommandFromClient(1)
                Case 1  'Add Camera
                    Dim intLength As Integer = CInt(garrCommandFromClient(2)) + _
                                 (CInt(garrCommandFromClient(3)) << 8)
                    Dim byteData(intLength - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, byteData, 0, intLength)
                    'dekompresiraj i deserializiraj  
                    Dim rowCamera As DataRow = fnDeSerializeAndDeCompressDATAROW(byteData, gdtCameras)
                    If IsNothing(rowCamera) = False Then
                        ' A new camera needs Name, ID and VideoSystem, and VideoSystem must name
                        ' an existing system or 249 is returned, since the video worker finds a
                        ' camera's system through this column.
                        If IsDBNull(rowCamera("Name")) = False AndAlso _
                            IsDBNull(rowCamera("ID")) = False AndAlso _
                            IsDBNull(rowCamera("VideoSystem")) = False Then
                            If IsNothing(gdtVideoSystems.Rows.Find(CInt(rowCamera("VideoSystem")))) = False Then
                                gdtCameras.Rows.Add(rowCamera)
                                Dim strID As String = rowCamera("ID").ToString
                                'update onlu DB table and get new row
                                subDatabaseUpdate(gdtCameras, gaccdaCameras, gsqldaCameras)
                                ' The saved row is found again by ID, not by name, and the first
                                ' match is used. A missing match after the save sends 253.
                                Dim rowX As DataRow = gdtCameras.Select("ID = '" & Replace(strID, "'", "''") & "'").FirstOrDefault
                                If IsNothing(rowX) = False Then
                                    subWriteSistemEvent(CInt(rowX("RedBr")), 58001, _
                                                        glistClients.Item(intClientNowLoop).Operrator, _
                                                            rowX("Name").ToString, glistClients.Item(intClientNowLoop).OperatorName)

                                    With glistMessageForClient
                                        .Clear()
                                        .Add(8)
                                        .Add(1) 'add
                                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                        Dim byteDataRow() As Byte = fnSerializeAndCompressDATAROW(rowX)
                                        If IsNothing(byteDataRow) = False Then
                                            .Add(CByte(byteDataRow.Count And &HFF))
                                            .Add(CByte((byteDataRow.Count >> 8) And &HFF))
                                            .AddRange(byteDataRow)
                                            subSendEventToAllClients()
                                        Else
                                            subSendErrorMessageToClient(intClientNowLoop, 8, 253)
                                        End If
                                    End With
                                Else
                                    subSendErrorMessageToClient(intClientNowLoop, 8, 253)
                                End If
                            Else
                                subSendErrorMessageToClient(intClientNowLoop, 8, 249)
                            End If
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 8, 254)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 8, 254)
                    End If
                Case 2   'Edit Camera
                    Dim intLength As Integer = CInt(garrCommandFromClient(2)) + _
                                               (CInt(garrCommandFromClient(3)) << 8)
                    Dim byteData(intLength - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, byteData, 0, intLength)
                    'dekompresiraj i deserializiraj  
                    Dim rowCamera As DataRow = fnDeSerializeAndDeCompressDATAROW(byteData, gdtCameras)
                    If IsNothing(rowCamera) = False Then
                        ' RedBr picks the camera to edit. A null Name returns 254 and an unknown
                        ' RedBr returns 255.
                        Dim intRedBr As Integer = CInt(rowCamera("RedBr"))
                        If IsDBNull(rowCamera("Name")) = False Then
                            Dim rowSet As DataRow = gdtCameras.Rows.Find(intRedBr)
                            If IsNothing(rowSet) = False Then
                                Dim strStaroIme As String = rowSet("Name").ToString
                                ' Only Name is copied from the received row, yet clients are sent
                                ' the whole received payload.
                                rowSet("Name") = rowCamera("Name")
                                'update onlu DB table and get new row
                                subDatabaseUpdate(gdtCameras, gaccdaCameras, gsqldaCameras)
                                subWriteSistemEvent(CInt(rowSet("RedBr")), 58002, _
                                                    glistClients.Item(intClientNowLoop).Operrator, strStaroIme, _
                                                    glistClients.Item(intClientNowLoop).OperatorName)
                                With glistMessageForClient
                                    .Clear()
                                    .Add(8)
                                    .Add(2) '2 change
                                    .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                    .Add(garrCommandFromClient(2))   'length1
                                    .Add(garrCommandFromClient(3))   'length2
                                    .AddRange(byteData)
                                    subSendEventToAllClients()
                                End With
                            Else
                                subSendErrorMessageToClient(intClientNowLoop, 8, 255)
                            End If
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 8, 254)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 8, 254)
                    End If
                Case 3  'Delete Camera
                    ' The four bytes at offset 2 are read with BitConverter.ToInt32, which gives
                    ' the same value as the hand-built sum in fnVideoSystemDelete on a
                    ' little-endian machine.
                    Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim rowDelete As DataRow = gdtCameras.Rows.Find(intRedBr)
                    ' No video system check is needed here. Any queued video event whose camera
                    ' row is gone is dropped by the video worker when it reaches the head of the
                    ' queue.
                    If IsNothing(rowDelete) = False Then
                        Dim strStaroIme As String = rowDelete("Name").ToString
                        rowDelete.Delete()
                        'update onlu DB table and get new row
                        subDatabaseUpdate(gdtCameras, gaccdaCameras, gsqldaCameras)
                        subWriteSistemEvent(intRedBr, 58003, _
                                            glistClients.Item(intClientNowLoop).Operrator, strStaroIme, _
                                            glistClients.Item(intClientNowLoop).OperatorName)
                        With glistMessageForClient
                            .Clear()
                            .Add(8)
                            .Add(3) '3 delete
                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .Add(garrCommandFromClient(2))   'length1
                            .Add(garrCommandFromClient(3))   'length2
                            .Add(garrCommandFromClient(4))   'length3
                            .Add(garrCommandFromClient(5))   'length4
                            subSendEventToAllClients()
                        End With
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 8, 255)
                    End If
            End Select
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & _
             ", Exception: ," & ex.Message)
            ' Any exception here, including a command shorter than its length bytes claim, sends
            ' 253 to the requesting client after logging.
            subSendErrorMessageToClient(intClientNowLoop, 8, 253)
        End Try
    End Sub
    Private Sub subObrabotiStorage(ByVal intClient As Integer)
        Try
            Select Case garrCommandFromClient(1)
                Case 136
                    ' Byte 4 is added to 2000 to give the year and byte 5 is the month. The day is
                    ' always 1, so the cutoff is the start of that month.
                    Dim dateT As Date = DateSerial(CInt(garrCommandFromClient(4)) + 2000, CInt(garrCommandFromClient(5)), 1)
                    ' DateDiff counts calendar-month boundaries and ignores days. A cutoff in the
                    ' current month or any of the five before it, and any cutoff in the future,
                    ' gets reply 137 and nothing is deleted.
                    If DateDiff(DateInterval.Month, dateT, Now) < 6 Then
                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(21)
                        glistMessageForClient.Add(137)
                        glistMessageForClient.Add(CByte(dateT.Year - 2000))
                        glistMessageForClient.Add(CByte(dateT.Month))
                        subSendEventToClient(intClient)
                    Else
                        ' The request is logged with the month name and year before any deletion
                        ' starts.
                        subWriteSistemEvent(0, 10301, 1, Format(dateT, "MMMM yyyy"), "Admin")
                        ' The cutoff becomes year × 100 + month, a number that orders by year and
                        ' then month. It is compared with Access file names read the same way.
                        Dim lngNumeric As Integer = dateT.Year * 100 + dateT.Month
                        Select Case gstrDBType
                            Case "Access"
                                Dim strFiles() As String = IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\Database",
                                                                         "*.accdb", IO.SearchOption.TopDirectoryOnly)
                                For Each strFile As String In strFiles
                                    ' Spaces and the .accdb extension are stripped from the file
                                    ' name. Files whose remaining name is not numeric are never
                                    ' touched.
                                    Dim strFileNumeric As String = Replace(Replace(IO.Path.GetFileName(strFile), ".accdb", ""), " ", "")
                                    If IsNumeric(strFileNumeric) Then
                                        ' Only files whose number is strictly below the cutoff are
                                        ' deleted. Each deleted file sends its own reply 138, and
                                        ' a file that cannot be deleted is logged while the loop
                                        ' goes on.
                                        If CInt(strFileNumeric) < lngNumeric Then
                                            Try
                                                IO.File.Delete(strFile)
                                                glistMessageForClient.Clear()
                                                glistMessageForClient.Add(21)
                                                glistMessageForClient.Add(138)
                                                glistMessageForClient.Add(CByte(dateT.Year - 2000))
                                                glistMessageForClient.Add(CByte(dateT.Month))
                                                subSendEventToClient(intClient)
                                            Catch ex As Exception
                                                subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & _
                                                           "File " & strFile & _
                                                            ", Exception: " & " ," & ex.Message)
                                            End Try
                                        End If
                                    End If
                                Next
                            Case Else
                                ' Only one background deletion runs at a time. Bytes 2 and 3
                                ' become the system log and shrink flags, where any nonzero byte
                                ' means True.
                                If bvDeleteEvents.IsBusy Then
                                    glistMessageForClient.Clear()
                                    glistMessageForClient.Add(21)
                                    glistMessageForClient.Add(141)
                                    subSendEventToClient(intClient)
                                Else
                                    bvDeleteEvents.RunWorkerAsync(New DeleteEventsArguments With {.DeleteDateX = dateT, .intClientX = intClient, .DeleteSystemLogX = garrCommandFromClient(2) <> 0, .ShrinkX = garrCommandFromClient(3) <> 0})
                                End If
                        End Select
                    End If
            End Select
        Catch ex As Exception
            ' Failures are only logged, so the client gets no reply when, for example, byte 5 is
            ' not a valid month and DateSerial fails.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & _
                        ", Exception: " & " ," & ex.Message)
        End Try
    End Sub
#End Region 'Obrabotka klienti
End Class
