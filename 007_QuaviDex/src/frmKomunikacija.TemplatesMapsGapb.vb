Imports System.Math
Imports System.Collections.Concurrent
Imports System.Threading
Imports System.IO.Ports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmKomunikacija
    Inherits Form

    ''' <summary>
    ''' This is True when at least one gdtGAPB row has Enabled = True. It is recomputed at the end
    ''' of subObrabotiGAPB after every command.
    ''' </summary>
    Private blnSystemHasEnabledGAPB As Boolean

    ''' <summary>
    ''' Subcommand 1 adds a report template from a serialized row, and subcommand 3 deletes one by
    ''' RedBr. Errors go only to the sender with header 160.
    ''' </summary>
    Friend Sub subObrabotiReportTemplate(ByVal intClient As Integer)

        Try

            Select Case garrCommandFromClient(1)

                Case 1  'Add new Report Template

                    ' The row length here is 2 bytes, low byte first, at offsets 2 and 3, so it
                    ' can be at most 65535. Bytes 16 and 2 give 16 + 2×256 = 528. The map commands
                    ' use a 4-byte length instead.
                    Dim intLen As Integer = CInt(garrCommandFromClient(2) + garrCommandFromClient(3) * 256)
                    Dim byteData As Byte() = New Byte(intLen - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 4, byteData, 0, intLen)
                    Dim drReport As DataRow = fnDeSerializeAndDeCompressDATAROW(byteData, gdtReports)

                    If Not IsNothing(drReport) Then
                        If Not IsDBNull(drReport("Name")) Then
                            ' Single quotes are doubled so that a name with an apostrophe still
                            ' forms a valid filter. A name already in use is rejected with &HFC.
                            Dim foundReports As DataRow = gdtReports.Select("Name = '" & Replace(drReport("Name").ToString, "'", "''") & "'").FirstOrDefault
                            If IsNothing(foundReports) Then
                                gdtReports.Rows.Add(drReport)
                                Dim strReportTemplateName As String = drReport("Name").ToString
                                subDatabaseUpdate(gdtReports, gaccdaReports, gsqldaReports)
                                ' After the save, the row is fetched again by name, and its RedBr
                                ' is what the event log and the broadcast carry.
                                foundReports = gdtReports.Select("Name = '" & Replace(strReportTemplateName, "'", "''") & "'").FirstOrDefault
                                If Not IsNothing(foundReports) Then

                                    subWriteSistemEvent(CInt(foundReports("RedBr")), 73001 _
                                        , glistClients(intClientNowLoop).Operrator, foundReports("Name").ToString _
                                        , glistClients(intClientNowLoop).OperatorName)

                                    With glistMessageForClient
                                        .Clear()
                                        .Add(garrCommandFromClient(0))
                                        .Add(1)
                                        ' The operator id is written one byte at a time, low byte
                                        ' first, the order BitConverter.GetBytes produces on
                                        ' little-endian machines.
                                        .Add(CByte(gintClientWhoSentCommand_Operator And &HFF))
                                        .Add(CByte((gintClientWhoSentCommand_Operator >> 8) And &HFF))
                                        .Add(CByte((gintClientWhoSentCommand_Operator >> 16) And &HFF))
                                        .Add(CByte(gintClientWhoSentCommand_Operator >> 24))
                                        Dim byteDT As Byte() = fnSerializeAndCompressDATAROW(foundReports)
                                        If Not IsNothing(byteDT) Then
                                            ' The reply's row length uses the same 2-byte,
                                            ' low-first form as the request.
                                            .Add(CByte(byteDT.Count And &HFF))
                                            .Add(CByte(byteDT.Count >> 8 And &HFF))
                                            .AddRange(byteDT)
                                            subSendEventToAllClients()
                                        Else
                                            ' &HFD means the saved row could not be serialized or
                                            ' found again. &HFC means a duplicate name, and &HFE
                                            ' means an unreadable row or a null Name.
                                            subSendErrorMessageToClient(intClient, 160, &HFD)
                                        End If
                                    End With
                                Else
                                    subSendErrorMessageToClient(intClient, 160, &HFD)
                                End If
                            Else
                                subSendErrorMessageToClient(intClient, 160, &HFC)
                            End If
                        Else
                            subSendErrorMessageToClient(intClient, 160, &HFE)
                        End If
                    Else
                        subSendErrorMessageToClient(intClient, 160, &HFE)
                    End If

                Case 3 'delete Report Template

                    Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' RedBr is the primary key that Rows.Find searches. An unknown id gets &HFF,
                    ' sent to the sender only.
                    Dim foundRep As DataRow = gdtReports.Rows.Find(intRedBr)

                    If Not IsNothing(foundRep) Then
                        ' The name is read before Delete because a deleted row's current values
                        ' can no longer be read.
                        Dim strReportName As String = foundRep("Name").ToString
                        foundRep.Delete()
                        subDatabaseUpdate(gdtReports, gaccdaReports, gsqldaReports)
                        subWriteSistemEvent(intRedBr, 73003, glistClients(intClientNowLoop).Operrator, strReportName, glistClients(intClientNowLoop).OperatorName)

                        With glistMessageForClient
                            .Clear()
                            .Add(garrCommandFromClient(0))
                            .Add(3)
                            ' The broadcast repeats the 4 RedBr bytes from the request unchanged.
                            For intI As Integer = 2 To 5
                                .Add(garrCommandFromClient(intI))
                            Next
                        End With
                        subSendEventToAllClients()
                    Else
                        subSendErrorMessageToClient(intClient, 160, &HFF)
                    End If

            End Select

        Catch ex As Exception
            ' Any exception here gets header 160 with &HFD.
            subSendErrorMessageToClient(intClient, 160, &HFD)
        End Try

    End Sub

    Private Sub subObrabotiHardwareCommunication(ByVal intClient As Integer)

        Try

            ' &H55 switches the global blnCommunication_ON on and &H56 switches it off. A request
            ' matching the current state is ignored, with no event and no reply.
            Select Case garrCommandFromClient(1)

                Case &H55
                    If Not blnCommunication_ON Then
                        blnCommunication_ON = True
                        subWriteSistemEvent(0, 10201, glistClients(intClient).Operrator, "", glistClients(intClient).OperatorName)
                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(&HFD)
                        glistMessageForClient.Add(&H55)
                        ' This handler takes the operator id from glistClients(intClient), not
                        ' from gintClientWhoSentCommand_Operator as most other handlers do.
                        glistMessageForClient.AddRange(BitConverter.GetBytes(glistClients(intClient).Operrator))
                        subSendEventToAllClients()
                        ' The online status of portals and controllers is refreshed only when
                        ' communication is switched on, after the broadcast.
                        subPortalsControllersOnlineStatus()
                    End If

                Case &H56
                    If blnCommunication_ON Then
                        blnCommunication_ON = False
                        subWriteSistemEvent(0, 10202, glistClients(intClient).Operrator, "", glistClients(intClient).OperatorName)
                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(&HFD)
                        glistMessageForClient.Add(&H56)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(glistClients(intClient).Operrator))
                        subSendEventToAllClients()
                    End If

            End Select

        Catch ex As Exception
            ' Failures here are only logged; no error reply is sent to the client.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' A map travels as a serialized row, then a serialized table of its detail rows. Each block
    ''' has a 4-byte length checked by fnReadBlockLength, and replies use header 60.
    ''' </summary>
    Private Sub subObrabotiMap(ByVal intClient As Integer)

        Try

            Select Case garrCommandFromClient(1)

                Case 1  'Add new Map

                    Dim intLen As Integer = fnReadBlockLength(2)
                    Dim byteData As Byte() = New Byte(intLen - 1) {}
                    ' Request layout: the row length at 2, the row at 6, the detail length at 6
                    ' plus the row length, and the detail table at 10 plus the row length.
                    Array.ConstrainedCopy(garrCommandFromClient, 6, byteData, 0, byteData.Length)
                    Dim drMap As DataRow = fnDeSerializeAndDeCompressDATAROW(byteData, gdtMaps)

                    If Not IsNothing(drMap) Then
                        Dim strMapName As String = drMap("Name").ToString
                        Dim foundMap As DataRow = gdtMaps.Select("Name = '" & Replace(strMapName, "'", "''") & "'").FirstOrDefault
                        If Not IsNothing(foundMap) Then
                            ' A map name already in use is answered only to the sender with
                            ' 60/252, followed by the name as a length-prefixed UTF-8 string. The
                            ' method then exits, so nothing is saved.
                            glistMessageForClient.Clear()
                            glistMessageForClient.Add(60)
                            glistMessageForClient.Add(252)
                            byteData = System.Text.Encoding.UTF8.GetBytes(strMapName)
                            glistMessageForClient.AddRange(BitConverter.GetBytes(byteData.Count))
                            glistMessageForClient.AddRange(byteData)
                            subSendEventToClient(intClient)
                            Exit Sub
                        Else
                            ' The map is saved before its details, so the lookup below can supply
                            ' the RedBr the details must reference.
                            gdtMaps.Rows.Add(drMap) : subDatabaseUpdate(gdtMaps, gaccdaMaps, gsqldaMaps)
                        End If

                        foundMap = gdtMaps.Select("Name = '" & Replace(strMapName, "'", "''") & "'").FirstOrDefault
                        If Not IsNothing(foundMap) Then
                            ' The detail table's length sits right after the map row, with its
                            ' data 4 bytes later.
                            Dim intLen2 As Integer = fnReadBlockLength(6 + byteData.Length)
                            Dim byteDT As Byte() = New Byte(intLen2 - 1) {}
                            Array.ConstrainedCopy(garrCommandFromClient, 10 + byteData.Length, byteDT, 0, byteDT.Length)
                            Dim dt As DataTable = fnDeSerializeAndDeCompressDATATABLE(byteDT)
                            If Not IsNothing(dt) Then
                                For Each drMapDetails As DataRow In dt.Rows
                                    ' Each incoming detail row is pointed at the new map's RedBr
                                    ' and copied in by its values, and the table is saved after
                                    ' each row.
                                    drMapDetails("MapRedBr") = foundMap("RedBr")
                                    gdtMapDetails.Rows.Add(drMapDetails.ItemArray)
                                    subDatabaseUpdate(gdtMapDetails, gaccdaMapDetails, gsqldaMapDetails)
                                Next
                                glistMessageForClient.Clear()
                                glistMessageForClient.Add(60)
                                glistMessageForClient.Add(1)
                                glistMessageForClient.AddRange(BitConverter.GetBytes(glistClients(intClient).Operrator))
                                Dim byteDT2 As Byte() = fnSerializeAndCompressDATAROW(foundMap)
                                If Not IsNothing(byteDT2) Then
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(byteDT2.Count))
                                    glistMessageForClient.AddRange(byteDT2)
                                    ' The broadcast table is rebuilt from gdtMapDetails, so
                                    ' clients receive the details as stored rather than as sent.
                                    ' AcceptChanges marks the rows Unchanged before serialization.
                                    dt = Nothing : dt = gdtMapDetails.Clone
                                    Dim drMd As DataRow() = gdtMapDetails.Select("MapRedBr = " & foundMap("RedBr").ToString)
                                    For i As Integer = 0 To drMd.Length - 1
                                        dt.Rows.Add(drMd(i).ItemArray)
                                    Next
                                    dt.AcceptChanges()
                                    byteDT2 = fnSerializeAndCompressDATATABLE(dt)
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(byteDT2.Count))
                                    glistMessageForClient.AddRange(byteDT2)
                                    subSendEventToAllClients()
                                End If
                            End If
                        End If
                    End If

                Case 2 ' edit Map

                    Dim intLen As Integer = fnReadBlockLength(2)
                    Dim byteData As Byte() = New Byte(intLen - 1) {}
                    Array.ConstrainedCopy(garrCommandFromClient, 6, byteData, 0, byteData.Length)
                    Dim drMap As DataRow = fnDeSerializeAndDeCompressDATAROW(byteData, gdtMaps)

                    If Not IsNothing(drMap) Then
                        ' The map must already exist under its RedBr; otherwise nothing is saved
                        ' and no reply is sent.
                        Dim foundMap As DataRow = gdtMaps.Rows.Find(CInt(drMap("RedBr")))
                        If Not IsNothing(foundMap) Then

                            Dim intLen2 As Integer = fnReadBlockLength(6 + byteData.Length)
                            Dim byteDT As Byte() = New Byte(intLen2 - 1) {}
                            Array.ConstrainedCopy(garrCommandFromClient, 10 + byteData.Length, byteDT, 0, byteDT.Length)

                            Dim dt As DataTable = fnDeSerializeAndDeCompressDATATABLE(byteDT)

                            ' The map row is saved only when the comparison reports a change.
                            If Not IsNothing(dt) Then
                                'check for rowstate modiyfied and check for changes in DR drMap
                                If fnHasChangesInDATAROW_GetChanges(foundMap, drMap) Then
                                    subDatabaseUpdate(gdtMaps, gaccdaMaps, gsqldaMaps)
                                End If

                                Dim intMapRedBr As Integer
                                For Each drMapDetails As DataRow In dt.Rows
                                    If Not IsDBNull(drMapDetails("MapRedBr")) Then
                                        intMapRedBr = CInt(drMapDetails("MapRedBr"))
                                        ' A detail with MapRedBr 0 is new. It is attached to this
                                        ' map and saved, and its RedBr is copied back from the
                                        ' last row of gdtMapDetails so the deletion pass below
                                        ' finds it in dt.
                                        If intMapRedBr = 0 Then
                                            drMapDetails("MapRedBr") = foundMap("RedBr")
                                            gdtMapDetails.Rows.Add(drMapDetails.ItemArray)
                                            subDatabaseUpdate(gdtMapDetails, gaccdaMapDetails, gsqldaMapDetails)
                                            drMapDetails("RedBr") = gdtMapDetails.Rows(gdtMapDetails.Rows.Count - 1)("RedBr")
                                        Else
                                            ' An existing detail is matched by RedBr and skipped
                                            ' if not found. When found, the table is saved
                                            ' whatever the comparison returns.
                                            Dim foundMapDet As DataRow = gdtMapDetails.Rows.Find(CInt(drMapDetails("RedBr")))
                                            If Not IsNothing(foundMapDet) Then
                                                fnHasChangesInDATAROW_GetChanges(foundMapDet, drMapDetails)
                                                subDatabaseUpdate(gdtMapDetails, gaccdaMapDetails, gsqldaMapDetails)
                                            End If
                                        End If
                                    Else
                                        Dim foundMapDet As DataRow = gdtMapDetails.Rows.Find(CInt(drMapDetails("RedBr")))
                                        If Not IsNothing(foundMapDet) Then
                                            fnHasChangesInDATAROW_GetChanges(foundMapDet, drMapDetails)
                                            subDatabaseUpdate(gdtMapDetails, gaccdaMapDetails, gsqldaMapDetails)
                                        End If
                                    End If
                                Next

                                'delete MapDetails in database
                                For Each drMd As DataRow In gdtMapDetails.Select("MapRedBr = " & foundMap("RedBr").ToString)
                                    ' Any stored detail of this map whose RedBr is missing from
                                    ' the received table is deleted. Rows.Find throws unless dt
                                    ' has a primary key.
                                    Dim found As DataRow = dt.Rows.Find(CInt(drMd("RedBr")))
                                    If IsNothing(found) Then
                                        drMd.Delete()
                                    End If
                                Next
                                subDatabaseUpdate(gdtMapDetails, gaccdaMapDetails, gsqldaMapDetails)
                                ' dt is emptied and refilled with the stored details, keeping its
                                ' schema for the reply.
                                dt.Rows.Clear()

                                'select all DETAILS to send to clients
                                For Each drMd As DataRow In gdtMapDetails.Select("MapRedBr = " & foundMap("RedBr").ToString)
                                    dt.Rows.Add(drMd.ItemArray)
                                Next

                                Dim byteDT2 As Byte() = fnSerializeAndCompressDATATABLE(dt)
                                If Not IsNothing(byteDT2) Then
                                    'send changes to other clients
                                    glistMessageForClient.Clear()
                                    glistMessageForClient.Add(60)
                                    glistMessageForClient.Add(2)
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(glistClients(intClient).Operrator))
                                    ' The broadcast repeats the received map row bytes as sent,
                                    ' together with the rebuilt detail table.
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(byteData.Length))
                                    glistMessageForClient.AddRange(byteData)
                                    glistMessageForClient.AddRange(BitConverter.GetBytes(byteDT2.Length))
                                    glistMessageForClient.AddRange(byteDT2)
                                    subSendEventToAllClients()
                                End If
                            End If
                        End If
                    End If

                Case 3 ' delete Map
                    ' The map and all its details are deleted. The broadcast is sent even when the
                    ' RedBr is not found.
                    Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim foundMap As DataRow = gdtMaps.Rows.Find(intRedBr)
                    If Not IsNothing(foundMap) Then
                        foundMap.Delete() : subDatabaseUpdate(gdtMaps, gaccdaMaps, gsqldaMaps)
                        For Each drMapDetails As DataRow In gdtMapDetails.Select("MapRedBr = " & intRedBr.ToString)
                            drMapDetails.Delete()
                        Next
                        subDatabaseUpdate(gdtMapDetails, gaccdaMapDetails, gsqldaMapDetails)
                    End If

                    With glistMessageForClient
                        .Clear()
                        .Add(60)
                        .Add(3)
                        .AddRange(BitConverter.GetBytes(glistClients(intClient).Operrator))
                        .AddRange(BitConverter.GetBytes(intRedBr))
                    End With
                    subSendEventToAllClients()


            End Select

        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads a 4-byte length at intOffset and throws if it is negative or longer than the bytes
    ''' left after the length field. With a 100-byte buffer and offset 2, at most 94 is accepted.
    ''' </summary>
    Private Function fnReadBlockLength(ByVal intOffset As Integer) As Integer
        Dim intLen As Integer = BitConverter.ToInt32(garrCommandFromClient, intOffset)
        If intLen < 0 OrElse intLen > garrCommandFromClient.Length - intOffset - 4 Then
            Throw New ArgumentOutOfRangeException("intLen")
        End If
        Return intLen
    End Function

    ''' <summary>
    ''' Each helper returns a status byte, and any value other than that subcommand's success code
    ''' is sent to the sender as an error with header 55. fnGAPBAdd broadcasts its own success
    ''' reply.
    ''' </summary>
    Public Sub subObrabotiGAPB()
        Try

            Select Case garrCommandFromClient(1)

                Case 1 'Add new GAPB
                    byteServerresponse = fnGAPBAdd(garrCommandFromClient)
                    ' The success codes are 1 for add, 2 for edit, 3 for delete, and 2 for both
                    ' enable and disable.
                    If byteServerresponse <> 1 Then
                        subSendErrorMessageToClient(intClientNowLoop, 55, byteServerresponse)
                    End If


                Case 2
                    byteServerresponse = fnGAPBEdit(garrCommandFromClient)
                    If byteServerresponse <> 2 Then
                        subSendErrorMessageToClient(intClientNowLoop, 55, byteServerresponse)
                    End If


                Case 3
                    byteServerresponse = fnGAPBDelete(garrCommandFromClient)
                    If byteServerresponse <> 3 Then
                        subSendErrorMessageToClient(intClientNowLoop, 55, byteServerresponse)
                    End If


                Case 94
                    byteServerresponse = fnGAPBEnable(garrCommandFromClient)
                    If byteServerresponse <> 2 Then
                        subSendErrorMessageToClient(intClientNowLoop, 55, byteServerresponse)
                    End If


                Case 95
                    byteServerresponse = fnGAPBDisable(garrCommandFromClient)
                    If byteServerresponse <> 2 Then
                        subSendErrorMessageToClient(intClientNowLoop, 55, byteServerresponse)
                    End If


                Case 96 'reset APB for all APB for in that GAPB

                    ' APB is reset for every controller whose GAPB column equals this RedBr.
                    Dim intGAPBRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)

                    For Each drController As DataRow In gdtControlers.Select("GAPB = " & intGAPBRedBr.ToString)
                        subResetAPB(CInt(drController("RedBr")))
                    Next


            End Select

        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try

        ' This runs after every command, even after an exception. It refreshes the enabled flag,
        ' clears blnCheckGAPB, and keeps tmrGAPB running only while any GAPB row exists.
        blnSystemHasEnabledGAPB = gdtGAPB.Select("Enabled = True").Count > 0
        blnCheckGAPB = False
        tmrGAPB.Enabled = gdtGAPB.Rows.Count > 0

    End Sub

    ''' <summary>
    ''' Adds a GAPB from a serialized row, with a 2-byte length at 2 and the row at 4. It returns 1
    ''' on success, 252 for a duplicate name, 254 for an unreadable row or a null Name, and 253 for
    ''' any other failure.
    ''' </summary>
    Public Function fnGAPBAdd(ByRef arrData As Byte()) As Byte

        Try

            Dim intLen As Integer = CInt(arrData(2) + arrData(3) * 256)
            Dim byteData As Byte() = New Byte(intLen - 1) {}
            Array.ConstrainedCopy(arrData, 4, byteData, 0, intLen)
            Dim drGAPB As DataRow = fnDeSerializeAndDeCompressDATAROW(byteData, gdtGAPB)
            If Not IsNothing(drGAPB) Then
                If Not IsDBNull(drGAPB("Name")) Then
                    'check if Name is not double
                    Dim foundA As DataRow = gdtGAPB.Select("Name = '" & Replace(drGAPB("Name").ToString, "'", "''") & "'").FirstOrDefault

                    If IsNothing(foundA) Then
                        gdtGAPB.Rows.Add(drGAPB)
                        Dim strNewName As String = drGAPB("Name").ToString

                        subDatabaseUpdate(gdtGAPB, gaccdaGAPB, gsqldaGAPB)

                        foundA = gdtGAPB.Select("Name = '" & Replace(strNewName, "'", "''") & "'").FirstOrDefault
                        ' A new entry starts inactive, with LastOnlineTime set to now. These
                        ' values are set after the save, in memory only.
                        foundA("Active") = False : foundA("LastOnlineTime") = Now

                        subWriteSistemEvent(CInt(foundA("RedBr")), 55001, glistClients(intClientNowLoop).Operrator _
                            , foundA("Name").ToString, glistClients(intClientNowLoop).OperatorName)

                        ' Controlers is a comma-separated list of controller RedBr values. Empty
                        ' entries are dropped and unknown ids are skipped, but a non-numeric entry
                        ' makes CInt throw and the function return 253.
                        Dim arrContrRedBrs() As String = foundA("Controlers").ToString.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)

                        For Each strRedBr In arrContrRedBrs
                            Dim foundControler As DataRow = gdtControlers.Rows.Find(CInt(strRedBr))
                            If foundControler IsNot Nothing Then
                                ' Each listed controller gets this GAPB's RedBr and is then
                                ' configured through subSetupEWS_GAPB.
                                foundControler("GAPB") = CInt(foundA("RedBr")) : subSetupEWS_GAPB(CInt(foundControler("RedBr")))
                            End If
                        Next

                        If Not IsNothing(foundA) Then
                            With glistMessageForClient
                                .Clear()
                                .Add(55)
                                .Add(1)
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                Dim byteDT As Byte() = fnSerializeAndCompressDATAROW(foundA)
                                If Not IsNothing(byteDT) Then
                                    ' The row length is 2 bytes, low byte first, as in the
                                    ' request.
                                    .Add(CByte(byteDT.Count And &HFF))
                                    .Add(CByte(byteDT.Count >> 8 And &HFF))
                                    .AddRange(byteDT)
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
            ' Any exception, including a saved row that cannot be found again, returns 253.
            Return 253
        End Try


    End Function

End Class
