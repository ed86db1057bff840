' Handles client commands that edit, enable, disable or delete GAPB rows, and that create, edit,
' delete or run scenarios. Each change follows the same path: update the row in the shared
' DataTable, save it with subDatabaseUpdate, write a system event, then rebuild
' glistMessageForClient and broadcast it with subSendEventToAllClients. GAPB changes then reassign
' or reconfigure the affected controller rows through subSetupEWS_GAPB. The GAPB and edit
' functions return the request's command code on success and 252–255 on failure, and the caller
' sends failures back as errors. subRunScenario runs a scenario's steps in a fixed order, and its
' mail steps take their trigger details from the class fields below.
Imports System.Net.Mail
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Event code read by both mail methods. It chooses which trigger details go into the operator
    ''' mail body, and whether the user mail is sent at all.
    ''' </summary>
    Dim intEventO As Integer
    ''' <summary>
    ''' strUserO, strDoorO, strReaderO, strFIO and strFOO are pasted verbatim into mail bodies as
    ''' the "User:", "Door:", "Reader:", "Input:" and "Output:" lines.
    ''' </summary>
    Dim strUserO As String
    Dim strDoorO As String
    Dim strReaderO As String
    Dim strFIO As String
    Dim strFOO As String
    ''' <summary>
    ''' Row whose "Detail3" column is the recipient for subSendMailToUserScenario; when it is
    ''' Nothing that mail is skipped.
    ''' </summary>
    Dim rowUserO As DataRow

    'GAPB
    Public Function fnGAPBEdit(ByRef arrData() As Byte) As Byte
        ' Request layout is [group][code][length low][length high][payload]. Returns 2 on success,
        ' 252 when another row has the same name, 255 when RedBr is not in gdtGAPB, 254 when the
        ' payload does not decode, and 253 on any exception.
        Try
            ' The length is read little-endian, e.g. bytes 0x2C,0x01 give 300, so bytes 4 to 303
            ' are copied. A shorter array makes ConstrainedCopy throw, which ends in 253.
            Dim intMessageLenght As Integer = BitConverter.ToUInt16(arrData, 2)
            Dim arrTemp(intMessageLenght - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arrTemp, 0, intMessageLenght)
            Dim rowGAPB As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtGAPB)
            If Not IsNothing(rowGAPB) Then
                Dim intRedBr As Integer = rowGAPB("RedBr")

                'proverka za ime
                If Not IsDBNull(rowGAPB("Name")) Then
                    ' RedBr <> excludes the edited row, so a row can keep its own name. Quotes are
                    ' doubled so a name containing ' stays a valid filter literal. Nothing has
                    ' been changed yet when 252 is returned.
                    If Not IsNothing(gdtGAPB.Select("Name = '" & rowGAPB("Name").ToString().Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString()).FirstOrDefault()) Then
                        Return 252 'veke postoi plan so vo toj vremenski interval
                    End If
                End If

                ' The decoded row is detached, so the stored row with the same primary key is the
                ' one that must be changed before gdtGAPB is saved.
                Dim rowGAPBOrg As DataRow = gdtGAPB.Rows.Find(intRedBr)
                If Not IsNothing(rowGAPBOrg) Then
                    ' The name is captured before the new values are applied, so the system event
                    ' records the name the row had before the edit.
                    Dim strOldGAPBName As String = rowGAPBOrg("Name").ToString()
                    fnHasChangesInDATAROW_GetChanges(rowGAPBOrg, rowGAPB)
                    subDatabaseUpdate(gdtGAPB, gaccdaGAPB, gsqldaGAPB)
                    subWriteSistemEvent(rowGAPBOrg("RedBr"), 55002, glistClients(intClientNowLoop).Operrator, strOldGAPBName, glistClients(intClientNowLoop).OperatorName)

                    ' Broadcast is [55][2][operator id bytes][length low][length high][payload].
                    ' It reuses the received length bytes and payload, so clients decode it
                    ' exactly like the request.
                    With glistMessageForClient
                        .Clear()
                        .Add(55)
                        .Add(2) 'code Edit
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        .Add(arrData(2)) 'shows lenght of controler
                        .Add(arrData(3))
                        .AddRange(arrTemp)
                        subSendEventToAllClients()
                    End With

                    'setup re controlers
                    Dim arrControlersForGAPB() As String = Split(rowGAPBOrg("Controlers").ToString(), ",")
                    ' Selects controllers already on this GAPB plus those in the row's
                    ' comma-separated Controlers list. Controlers is read after the edit, so it is
                    ' the new list. Example: 4 and 7 were assigned and the list is now "7,9"; rows
                    ' 4, 7 and 9 are selected, 4 gets 0, and 7 and 9 get this RedBr.
                    For Each rowKontNow As DataRow In gdtControlers.Select("(GAPB = " & rowGAPBOrg("RedBr").ToString() & ") OR RedBr IN (" & rowGAPBOrg("Controlers").ToString() & ")")
                        Dim strRedBr As String = rowKontNow("RedBr").ToString()
                        ' Matching is by string, so list entries must be written exactly as
                        ' RedBr.ToString() gives them.
                        If arrControlersForGAPB.Contains(strRedBr) Then
                            rowKontNow("GAPB") = CInt(rowGAPBOrg("RedBr"))
                        Else
                            rowKontNow("GAPB") = 0
                        End If
                        ' Every selected controller is set up again, including those just cleared
                        ' to 0.
                        subSetupEWS_GAPB(rowKontNow("RedBr"))
                    Next
                    Return 2
                End If
                Return 255 'ne najdi go
            Else
                Return 254 'los format na podatocite
            End If
        Catch ex As Exception
            Return 253 'nevalidni podatoci
        End Try
    End Function
    ''' <summary>
    ''' Reads the GAPB RedBr as a 2-byte UInt16 at bytes 2–3 and sets Enabled. It then saves, logs
    ''' event 55004 and broadcasts. Returns 94 on success, 255 when not found and 253 on exception.
    ''' </summary>
    Public Function fnGAPBEnable(ByRef arrData() As Byte) As Byte
        Try
            Dim intRedBr As Integer = BitConverter.ToUInt16(arrData, 2)
            Dim rowGAPBOrg As DataRow = gdtGAPB.Rows.Find(intRedBr)
            If Not IsNothing(rowGAPBOrg) Then
                rowGAPBOrg("Enabled") = True
                subDatabaseUpdate(gdtGAPB, gaccdaGAPB, gsqldaGAPB)
                subWriteSistemEvent(rowGAPBOrg("RedBr"), 55004, glistClients(intClientNowLoop).Operrator, rowGAPBOrg("Name").ToString(), glistClients(intClientNowLoop).OperatorName)

                With glistMessageForClient
                    .Clear()
                    .Add(55)
                    .Add(94)
                    .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    ' intRedBr is an Integer, so the broadcast carries it as 4 bytes even though
                    ' the request carried 2.
                    .AddRange(BitConverter.GetBytes(intRedBr))
                    subSendEventToAllClients()
                End With

                'setup re controlers
                For Each rowKontNow As DataRow In gdtControlers.Select("GAPB = " & intRedBr.ToString())
                    ' Controller assignments are left unchanged; each controller already on this
                    ' GAPB is set up again after the flag change.
                    subSetupEWS_GAPB(rowKontNow("RedBr"))
                Next

                Return 94
            Else
                Return 255 'ne najdi go
            End If
        Catch ex As Exception
            Return 253 'nevalidni podatoci
        End Try
    End Function
    ''' <summary>
    ''' Mirrors fnGAPBEnable with Enabled set to False, event 55005 and success code 95.
    ''' </summary>
    Public Function fnGAPBDisable(ByRef arrData() As Byte) As Byte
        Try
            Dim intRedBr As Integer = BitConverter.ToUInt16(arrData, 2)
            Dim rowGAPBOrg As DataRow = gdtGAPB.Rows.Find(intRedBr)
            If Not IsNothing(rowGAPBOrg) Then
                rowGAPBOrg("Enabled") = False
                subDatabaseUpdate(gdtGAPB, gaccdaGAPB, gsqldaGAPB)
                subWriteSistemEvent(rowGAPBOrg("RedBr"), 55005, glistClients(intClientNowLoop).Operrator, rowGAPBOrg("Name").ToString(), glistClients(intClientNowLoop).OperatorName)

                With glistMessageForClient
                    .Clear()
                    .Add(55)
                    .Add(95)
                    .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    .AddRange(BitConverter.GetBytes(intRedBr))
                    subSendEventToAllClients()
                End With

                'setup re controlers
                For Each rowKontNow As DataRow In gdtControlers.Select("GAPB = " & intRedBr.ToString())
                    subSetupEWS_GAPB(rowKontNow("RedBr"))
                Next

                Return 95
            Else
                Return 255 'ne najdi go
            End If
        Catch ex As Exception
            Return 253 'nevalidni podatoci
        End Try
    End Function
    ''' <summary>
    ''' Unlike enable and disable, the RedBr here is a 4-byte Int32 at bytes 2–5. Returns 3 on
    ''' success, 255 when not found and 253 on exception.
    ''' </summary>
    Public Function fnGAPBDelete(ByRef arrData() As Byte) As Byte 'delete
        Try
            Dim intRedBr As Integer = BitConverter.ToInt32(arrData, 2)
            Dim rowGAPBOrg As DataRow = gdtGAPB.Rows.Find(intRedBr)
            If Not IsNothing(rowGAPBOrg) Then
                ' The name must be read before Delete, because fields of a deleted DataRow can no
                ' longer be read through the current version.
                Dim strOldGAPBName As String = rowGAPBOrg("Name").ToString()
                rowGAPBOrg.Delete()
                subDatabaseUpdate(gdtGAPB, gaccdaGAPB, gsqldaGAPB)
                subWriteSistemEvent(intRedBr, 55003, glistClients(intClientNowLoop).Operrator, strOldGAPBName, glistClients(intClientNowLoop).OperatorName)

                With glistMessageForClient
                    .Clear()
                    .Add(55)
                    .Add(3)
                    .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    ' Echoes the four id bytes exactly as received.
                    .Add(arrData(2)) 'shows lenght of controler
                    .Add(arrData(3))
                    .Add(arrData(4))
                    .Add(arrData(5))
                    subSendEventToAllClients()
                End With

                'setup re controlers
                For Each rowControler As DataRow In gdtControlers.Select("GAPB = " & intRedBr.ToString())
                    ' Controllers still pointing at the deleted GAPB are reset to 0 and then set
                    ' up again.
                    rowControler("GAPB") = 0
                    subSetupEWS_GAPB(rowControler("RedBr"))
                Next

                Return 3
            Else
                Return 255 'ne najdi go
            End If
        Catch ex As Exception
            Return 253 'nevalidni podatoci
        End Try
    End Function

    'scenario
    Public Sub subObrabotiScenario()
        ' Dispatches on byte 1: 1 creates, 2 edits, 3 deletes and 130 runs a scenario; any other
        ' code does nothing. Failures go back to the current client under group 56, with 253 for
        ' exceptions, 254 for bad data and 255 when the row is not found.
        Try
            Select Case garrCommandFromClient(1)
                Case 1 'nov scenario
                    ' Same little-endian length as fnGAPBEdit, built by hand: bytes 0x10,0x02 give
                    ' 16 + 512 = 528.
                    Dim intMessageLenght As Integer = garrCommandFromClient(2) + (CInt(garrCommandFromClient(3)) << 8)
                    Dim arrTemp(intMessageLenght - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, arrTemp, 0, intMessageLenght)
                    Dim rowScenario As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtScenarios)
                    If Not IsNothing(rowScenario) Then
                        ' The new row is added without the duplicate-name check that the edit path
                        ' performs.
                        gdtScenarios.Rows.Add(rowScenario)
                        Dim strName As String = rowScenario("Name").ToString()
                        subDatabaseUpdate(gdtScenarios, gaccdaScenarios, gsqldaScenarios)
                        ' The row is looked up again by name after saving, and the match with the
                        ' highest RedBr is the one logged and broadcast.
                        rowScenario = gdtScenarios.Select("Name = '" & strName.Replace("'", "''") & "'", "RedBr DESC").FirstOrDefault()
                        If Not IsNothing(rowScenario) Then
                            subWriteSistemEvent(rowScenario("RedBr"), 56001, glistClients(intClientNowLoop).Operrator, rowScenario("Name").ToString(), glistClients(intClientNowLoop).OperatorName)
                            With glistMessageForClient
                                .Clear()
                                .Add(56)
                                .Add(1)
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                Dim arrCompressedRowScenario() As Byte = fnSerializeAndCompressDATAROW(rowScenario)
                                If Not IsNothing(arrCompressedRowScenario) Then
                                    ' The length goes out as two bytes, low byte first, matching
                                    ' how requests are read. Example: 528 becomes 0x10, 0x02.
                                    .Add(CByte(arrCompressedRowScenario.Count And 255))
                                    .Add(CByte((arrCompressedRowScenario.Count >> 8) And 255))
                                    .AddRange(arrCompressedRowScenario)
                                    subSendEventToAllClients()
                                Else
                                    subSendErrorMessageToClient(intClientNowLoop, 56, 253)
                                End If
                            End With
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 56, 253)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 56, 254) 'los format na podatocite
                    End If
                Case 2 'edit
                    ' fnScenarioEdit broadcasts on success itself, so only results other than 2
                    ' are sent back here.
                    byteServerresponse = fnScenarioEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then
                        subSendErrorMessageToClient(intClientNowLoop, 56, byteServerresponse)
                    End If
                Case 3 'izbrishi
                    ' The delete id is a 4-byte Int32 at bytes 2–5, and it is broadcast back as 4
                    ' bytes.
                    Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim rowScenarioOrg As DataRow = gdtScenarios.Rows.Find(intRedBr)
                    If Not IsNothing(rowScenarioOrg) Then
                        ' Captured before Delete, since the deleted row's fields can no longer be
                        ' read afterwards.
                        Dim strName As String = rowScenarioOrg("Name").ToString()
                        rowScenarioOrg.Delete()
                        subDatabaseUpdate(gdtScenarios, gaccdaScenarios, gsqldaScenarios)
                        subWriteSistemEvent(intRedBr, 56003, glistClients(intClientNowLoop).Operrator, strName, glistClients(intClientNowLoop).OperatorName)
                        With glistMessageForClient
                            .Clear()
                            .Add(56)
                            .Add(3)
                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                            .AddRange(BitConverter.GetBytes(intRedBr))
                            subSendEventToAllClients()
                        End With
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 56, 255) 'ne najdi go
                    End If

                Case 130 'run scenario
                    Dim ScenarioNo As Int32 = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' Passes the sending client's operator, so subRunScenario treats this as a
                    ' manual run.
                    subRunScenario(ScenarioNo, glistClients(intClientNowLoop).Operrator)
            End Select
        Catch ex As Exception
            ' Any exception in the cases above is logged with the method name and reported to the
            ' client as 253.
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod().Name() & ", Exception: ," & ex.Message)
            subSendErrorMessageToClient(intClientNowLoop, 56, 253)
        End Try
    End Sub
    ''' <summary>
    ''' Same request layout and return codes as fnGAPBEdit, applied to gdtScenarios. It uses event
    ''' 56002 and broadcasts under group 56, with no controller setup afterwards.
    ''' </summary>
    Public Function fnScenarioEdit(ByRef arrData() As Byte) As Byte
        Try
            Dim intMessageLenght As Integer = BitConverter.ToUInt16(arrData, 2)
            Dim arrTemp(intMessageLenght - 1) As Byte
            Array.ConstrainedCopy(arrData, 4, arrTemp, 0, intMessageLenght)
            Dim rowScenario As DataRow = fnDeSerializeAndDeCompressDATAROW(arrTemp, gdtScenarios)
            If Not IsNothing(rowScenario) Then
                Dim intRedBr As Integer = rowScenario("RedBr")

                'proverka za ime
                If Not IsDBNull(rowScenario("Name")) Then
                    ' Same self-excluding, quote-escaped duplicate-name check as for GAPB.
                    If Not IsNothing(gdtScenarios.Select("Name = '" & rowScenario("Name").ToString().Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString()).FirstOrDefault()) Then
                        Return 252 'veke postoi scenario so vo toj vremenski interval
                    End If
                End If

                Dim rowScenarioOrg As DataRow = gdtScenarios.Rows.Find(intRedBr)
                If Not IsNothing(rowScenarioOrg) Then
                    Dim strScenarioName As String = rowScenarioOrg("Name").ToString()
                    fnHasChangesInDATAROW_GetChanges(rowScenarioOrg, rowScenario)
                    subDatabaseUpdate(gdtScenarios, gaccdaScenarios, gsqldaScenarios)
                    subWriteSistemEvent(rowScenarioOrg("RedBr"), 56002, glistClients(intClientNowLoop).Operrator, strScenarioName, glistClients(intClientNowLoop).OperatorName)

                    With glistMessageForClient
                        .Clear()
                        .Add(56)
                        .Add(2) 'code Edit
                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        .Add(arrData(2)) 'shows lenght of controler
                        .Add(arrData(3))
                        .AddRange(arrTemp)
                        subSendEventToAllClients()
                    End With
                    Return 2
                Else
                    Return 255 'ne najdi go
                End If
            Else
                Return 254 'los format na podatocite
            End If

        Catch ex As Exception
            Return 253 'nevalidni podatoci
        End Try
    End Function
    ''' <summary>
    ''' An unknown scenario id returns silently. Steps run in a fixed order: outputs, doors,
    ''' operator mail, user mail for automatic runs only, program, sound, clients, and finally the
    ''' system event. The outputs, doors and mail steps catch their own exceptions, so a failure
    ''' there is logged and the remaining steps still run.
    ''' </summary>
    Public Sub subRunScenario(ByVal intScenario As Integer, ByVal MELNEZOOperator As Int32)
        Dim rowScenario As DataRow = gdtScenarios.Rows.Find(intScenario)
        If rowScenario IsNot Nothing Then
            Try
                ' A DBNull Enabled value makes CBool throw, so nothing runs and 253 goes to the
                ' current client.
                If Not CBool(rowScenario("Enabled")) Then Exit Sub 'Ако е disabled (оневозможен) не го извршувај

                subRunOutputsScenario(rowScenario)
                subRunDoorsScenario(rowScenario)
                subSendMailScenario(rowScenario, MELNEZOOperator)
                ' An operator value of 0 marks an automatic run; only then do rowUserO and
                ' intEventO describe the triggering event.
                If MELNEZOOperator = 0 Then
                    subSendMailToUserScenario(rowScenario)
                End If
                subRunExeScenario(rowScenario)
                subPlaySoundScenario(rowScenario)
                subRunScenarioAtClients(intScenario, MELNEZOOperator)
                ' For manual runs the logged operator is taken from the current client entry
                ' rather than from the parameter.
                If MELNEZOOperator > 0 Then
                    subWriteSistemEvent(intScenario, 56004, glistClients(intClientNowLoop).Operrator, rowScenario("Name").ToString(), glistClients(intClientNowLoop).OperatorName)
                Else
                    subWriteSistemEvent(intScenario, 56004, 0, rowScenario("Name").ToString(), "0")
                End If

            Catch ex As Exception
                subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod().Name() & ", Exception:  ," & ex.Message)
                subSendErrorMessageToClient(intClientNowLoop, 56, 253)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' A zero action or an Outputs value of "0" means no output step. Otherwise the same action is
    ''' applied to each listed output: 15 calls subFOActivate, 102 subFOON and 103 subFOOFF, and
    ''' other codes are ignored. Example: "3,5" with 102 calls subFOON(3) then subFOON(5). A
    ''' non-numeric entry throws in CInt, is logged, and stops the remaining entries.
    ''' </summary>
    Public Sub subRunOutputsScenario(ByRef rowScenario As DataRow)
        Try
            Dim byteOutputsAction As Byte = rowScenario("OutputsAction")
            If byteOutputsAction = 0 Then Exit Sub
            Dim vratiIzlezi As String = rowScenario("Outputs").ToString()
            If vratiIzlezi = "0" Then Exit Sub
            For Each strOutputNo As String In Split(vratiIzlezi, ",")
                Select Case byteOutputsAction
                    Case 15
                        subFOActivate(CInt(strOutputNo), False)
                    Case 102 'postavi
                        subFOON(CInt(strOutputNo), False)
                    Case 103
                        subFOOFF(CInt(strOutputNo), False)
                End Select
            Next
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod().Name() & ", Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for doors: 13 locks, 14 unlocks and 12 releases each door listed in Doors,
    ''' while 0 or "0" skips the step.
    ''' </summary>
    Public Sub subRunDoorsScenario(ByRef rowScenario As DataRow)
        Try
            Dim byteDoorsAction As Byte = rowScenario("DoorsAction")
            If byteDoorsAction = 0 Then Exit Sub
            Dim vratiVrati As String = rowScenario("Doors").ToString()
            If vratiVrati = "0" Then Exit Sub
            For Each strDoorNo As String In Split(vratiVrati, ",")
                Select Case byteDoorsAction
                    Case 13
                        subLockDoor(CInt(strDoorNo), False)
                    Case 14
                        subUnlockDoor(CInt(strDoorNo), False)
                    Case 12
                        subReleaseDoor(CInt(strDoorNo), False)
                End Select
            Next
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod().Name() & ", Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a body from the scenario name, the current time, MessageText and a trigger line, then
    ''' mails it to the scenario's MailAddress. Any failure, including bad settings, is logged and
    ''' no mail is sent.
    ''' </summary>
    Public Sub subSendMailScenario(ByRef rowScenario As DataRow, ByVal MELNEZOOperator As Int32)
        Try
            ' SendMail is converted to Boolean implicitly, so a DBNull value throws and is logged.
            If rowScenario("SendMail") Then
                Dim StrTekst As String = My.Resources.ActivatedScenario & " " & rowScenario("Name").ToString() & vbCrLf & "Time: " & CDate(Now).ToString() &
                    vbCrLf & rowScenario("MessageText").ToString()
                StrTekst = StrTekst & vbCrLf & My.Resources.Trigger & " "
                If MELNEZOOperator > 0 Then
                    ' Manual run: the trigger is the current client's operator name, with no event
                    ' details.
                    StrTekst = StrTekst & glistClients(intClientNowLoop).OperatorName
                Else
                    StrTekst = StrTekst & My.Resources.Automatic

                    'dodadeno 24.05.2011
                    Select Case intEventO

                        ' The appended details depend on intEventO. Example: 45 falls in 40 To 65
                        ' and adds Reader and User lines, and 133 adds a Door line. Codes 1, 2 and
                        ' 205, and any unlisted code, add nothing after the automatic text.
                        Case 30, 40 To 65
                            StrTekst = StrTekst & vbCrLf & "Reader: " & strReaderO & vbCrLf & "User: " & strUserO

                        Case 128 To 131, 133, 136 To 138, 150 To 154
                            StrTekst = StrTekst & vbCrLf & "Door: " & strDoorO

                        Case 132
                            StrTekst = StrTekst & vbCrLf & "Door: " & strDoorO

                        Case 134, 135, 180, 181
                            StrTekst = StrTekst & vbCrLf & "Input: " & strFIO

                        Case 149, 139 To 143
                            StrTekst = StrTekst & vbCrLf & "Output: " & strFOO

                        Case 1, 2

                        Case 3, 4, 5
                            StrTekst = StrTekst & vbCrLf & "Reader: " & strReaderO & vbCrLf & "User: " & strUserO
                        Case 182, 183, 201, 202
                            StrTekst = StrTekst & vbCrLf & "Reader: " & strReaderO
                        Case 205

                        Case 155 To 158, 184, 185, 190 To 193, 200, 203, 204, 209, 210, 144 To 148, 244
                            ' Appended with no line break or label, so the name runs straight on
                            ' after the automatic trigger text.
                            StrTekst = StrTekst & rowConNowLoop("Name").ToString()

                    End Select
                End If
                StrTekst = StrTekst & vbCrLf & My.Resources.SentFromPC & " " & My.Computer.Name

                Using MyMailMessage As New MailMessage()
                    ' Each setting is the Value1 of the gdtSistem row with a matching Parameter.
                    ' First throws if a row is missing, and port and SSL rely on implicit
                    ' conversion, so a bad value also ends up in the Catch.
                    Dim strMailAddress As String = gdtSistem.Select("Parameter = 'mail_Address'").First()("Value1").ToString()
                    Dim strMailPassword As String = gdtSistem.Select("Parameter = 'mail_Password'").First()("Value1").ToString()
                    Dim strMailSMTPServer As String = gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First()("Value1").ToString()
                    Dim intMailSMTPPort As Integer = gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First()("Value1")
                    Dim bMailSSL As Boolean = gdtSistem.Select("Parameter = 'mail_SSL'").First()("Value1")

                    ' Send is synchronous, so this thread waits for the SMTP server. The Using
                    ' blocks dispose the client and the message afterwards.
                    Using MySMTP As New SmtpClient(strMailSMTPServer, intMailSMTPPort)
                        MySMTP.Credentials = New System.Net.NetworkCredential(strMailAddress, strMailPassword)
                        MySMTP.EnableSsl = bMailSSL

                        MyMailMessage.From = New MailAddress(strMailAddress)
                        MyMailMessage.To.Clear()
                        ' MailAddressCollection.Add accepts a comma-separated list, so one
                        ' MailAddress value can hold several recipients.
                        MyMailMessage.To.Add(rowScenario("MailAddress").ToString())
                        MyMailMessage.Subject = rowScenario("Name").ToString()
                        MyMailMessage.Body = StrTekst
                        MySMTP.Send(MyMailMessage)
                    End Using
                End Using

            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod().Name() & ", Exception: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Mails the triggering user at the address in rowUserO's Detail3 column. It does so only when
    ''' SendMailToUser is set, rowUserO is present, the address is non-empty and intEventO is
    ''' between 49 and 65.
    ''' </summary>
    Public Sub subSendMailToUserScenario(ByRef rowScenario As DataRow)
        Try
            If Not CBool(rowScenario("SendMailToUser")) Then Exit Sub
            If rowUserO Is Nothing Then Exit Sub

            Dim strEmailAddress As String = rowUserO("Detail3").ToString()
            If strEmailAddress.Length = 0 Then Exit Sub

            ' Event codes outside 49 To 65, including 40–48 which the operator mail does cover,
            ' send nothing here.
            Select Case intEventO
                Case 49 To 65

                    Using MyMailMessage As New MailMessage()
                        Dim strMailAddress As String = gdtSistem.Select("Parameter = 'mail_Address'").First()("Value1").ToString()
                        Dim strMailPassword As String = gdtSistem.Select("Parameter = 'mail_Password'").First()("Value1").ToString()
                        Dim strMailSMTPServer As String = gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First()("Value1").ToString()
                        Dim intMailSMTPPort As Integer = gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First()("Value1")
                        Dim bMailSSL As Boolean = gdtSistem.Select("Parameter = 'mail_SSL'").First()("Value1")

                        Using MySMTP As New SmtpClient(strMailSMTPServer, intMailSMTPPort)
                            MySMTP.Credentials = New System.Net.NetworkCredential(strMailAddress, strMailPassword)
                            MySMTP.EnableSsl = bMailSSL

                            MyMailMessage.From = New MailAddress(strMailAddress)
                            MyMailMessage.To.Clear()
                            MyMailMessage.To.Add(strEmailAddress)
                            MyMailMessage.Subject = rowScenario("Name").ToString()

                            Dim StrTekst As String = My.Resources.ActivatedScenario & " " & rowScenario("Name").ToString() & vbCrLf & "Time: " & CDate(Now).ToString() & vbCrLf & rowScenario("MessageText").ToString()
                            StrTekst = StrTekst & vbCrLf & My.Resources.Trigger & " "
                            StrTekst = StrTekst & My.Resources.Automatic

                            ' The Reader and User lines are always added here, because only reader
                            ' events reach this branch.
                            StrTekst = StrTekst & vbCrLf & "Reader: " & strReaderO & vbCrLf & "User: " & strUserO

                            StrTekst = StrTekst & vbCrLf & My.Resources.SentFromPC & " " & My.Computer.Name

                            MyMailMessage.Body = StrTekst
                            MySMTP.Send(MyMailMessage)
                        End Using
                    End Using
            End Select

        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod().Name() & ", Exception: " & ex.Message)
        End Try
    End Sub
End Class
