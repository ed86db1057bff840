' Handles a set of client commands read from the shared garrCommandFromClient buffer: removing a
' controller together with its readers, doors, FI and FO rows; scanning a portal over TCP or a
' serial port for devices and returning a text list; reporting or clearing queued pending updates;
' and inserting, renaming or deleting areas. The pending-update and area handlers pick a task from
' byte 1 and read their parameters from byte 2 onward. Handlers change the shared DataTables,
' persist each one through subDatabaseUpdate and record a system event. They then fill the shared
' glistMessageForClient and call a send routine, so the list has to be rebuilt right before each
' send. Exceptions are logged through subWriteLog, and area commands also return numeric error
' codes to the current client.
Imports System.Runtime.InteropServices
Imports System.Net.Sockets
Imports System.IO.Compression

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controller id that the FindTaskByController predicate is run against; it is set inside the
    ''' removal loop of task 54 right before each RemoveAll call.
    ''' </summary>
    Dim TController As Integer

    ''' <summary>
    ''' Deletes a controller and every reader, door, FI and FO row whose Controller column matches
    ''' it, saves each table in turn, logs event 40003 and then tells all clients. If the controller
    ''' id is unknown, only the requesting client gets an error message.
    ''' </summary>
    Sub subDeleteEWS(ByVal intControllerX As Integer, ByVal intClient As Integer) 'rights 2
        Dim drx As DataRow
        Dim strFilterControllers As String
        Dim strControllerName As String
        Dim drc() As DataRow
        Dim i As Integer
        Dim intSistemEventKojVeIspolni As Integer
        Try
            ' Looks the controller up by the table's primary key; Nothing means no row has that
            ' key.
            drx = gdtControlers.Rows.Find(intControllerX)
            If IsNothing(drx) Then
                'ako kontreolerot ne postoi vo bazata izlegol
                'mora da go dojde ova
                If glistClients.Count > 0 Then
                    ' Error reply layout: 2, 255, then the operator id and the controller id, each
                    ' split into four bytes with the lowest byte first.
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(2) '2 For clients
                    glistMessageForClient.Add(255) '255 = error
                    'kazi koj go prati ova
                    glistMessageForClient.Add(gintClientWhoSentCommand_Operator And 255)
                    ' Each shift moves the next byte of the id down so that And 255 keeps just
                    ' that byte; for example 0x00012A03 gives 3, 42, 1, 0.
                    glistMessageForClient.Add((gintClientWhoSentCommand_Operator >> 8) And 255)
                    glistMessageForClient.Add((gintClientWhoSentCommand_Operator >> 16) And 255)
                    glistMessageForClient.Add(gintClientWhoSentCommand_Operator >> 24)
                    'prati koj controler go podignal
                    glistMessageForClient.Add(intControllerX And 255)
                    glistMessageForClient.Add((intControllerX >> 8) And 255)
                    glistMessageForClient.Add((intControllerX >> 16) And 255)
                    glistMessageForClient.Add(intControllerX >> 24)
                    subSendEventToClient(intClient)
                End If
                Exit Sub
            End If
            ' One filter string serves the four child tables, so each of them must have a
            ' Controller column.
            strFilterControllers = "Controller = " & intControllerX.ToString
            drc = gdtReaders.Select(strFilterControllers)
            For i = 0 To drc.Length - 1
                drc(i).Delete()
            Next
            ' Each child table is saved right after its rows are marked deleted, and this happens
            ' before the controller row itself is removed.
            subDatabaseUpdate(gdtReaders, gaccdaReaders, gsqldaReaders)
            drc = gdtDoors.Select(strFilterControllers)
            For i = 0 To drc.Length - 1
                drc(i).Delete()
            Next
            subDatabaseUpdate(gdtDoors, gaccdaDoors, gsqldaDoors)
            drc = gdtFI.Select(strFilterControllers)
            For i = 0 To drc.Length - 1
                drc(i).Delete()
            Next
            subDatabaseUpdate(gdtFI, gaccdaFI, gsqldaFI)
            drc = gdtFO.Select(strFilterControllers)
            For i = 0 To drc.Length - 1
                drc(i).Delete()
            Next
            subDatabaseUpdate(gdtFO, gaccdaFO, gsqldaFO)
            'events za selektiranoto telo
            'emototo sto go zema dr na komandata treba da go ima
            intSistemEventKojVeIspolni = drx.Item("RedBr")
            strControllerName = drx.Item("Name").ToString
            drx.Delete()
            ' After this save the event is logged and gintEWSRetryCounter is set to CInt(300 /
            ' (remaining controllers + 1)) + 3; for example, 4 controllers left gives 300/5 + 3 =
            ' 63.
            subDatabaseUpdate(gdtControlers, gaccdaControllers, gsqldaControllers)
            'oti taa sredi site individualizacii tuka events mozes da
            'stavis general za sistemot nema smisla za vtorputa da ima
            subWriteSistemEvent(intSistemEventKojVeIspolni, 40003, glistClients(intClientNowLoop).Operrator, strControllerName, _
            glistClients(intClientNowLoop).OperatorName)
            'probaj so retray = 3 sekundi deleteControler mozda da ima nekpri komandi koi se cekaat
            'mnogu e mala brzinata na ews tokav da default e 2
            gintEWSRetryCounter = CInt(300 / (gdtControlers.Rows.Count + 1)) + 3
            ' Success broadcast: 2, 3 for delete, the operator id and the controller id in four
            ' bytes each, lowest byte first, sent to every client.
            If glistClients.Count > 0 Then
                glistMessageForClient.Clear()
                glistMessageForClient.Add(2) '2 For clients
                glistMessageForClient.Add(3) '3 = delete
                'kazi koj go prati ova
                glistMessageForClient.Add(gintClientWhoSentCommand_Operator And 255)
                glistMessageForClient.Add((gintClientWhoSentCommand_Operator >> 8) And 255)
                glistMessageForClient.Add((gintClientWhoSentCommand_Operator >> 16) And 255)
                glistMessageForClient.Add(gintClientWhoSentCommand_Operator >> 24)
                'prati koj controler go podignal
                glistMessageForClient.Add(intControllerX And 255)
                glistMessageForClient.Add((intControllerX >> 8) And 255)
                glistMessageForClient.Add((intControllerX >> 16) And 255)
                glistMessageForClient.Add(intControllerX >> 24)
                subSendEventToAllClients()
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name + ", " & _
                            "Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a search frame on the portal named in the command, waits about seven seconds and
    ''' parses any reply as 13-byte device records. The records go back to the calling client as one
    ''' string: records joined by ^ and fields by |. Device chooses the 241 or 242 frame marker and
    ''' also becomes the first byte of the reply.
    ''' </summary>
    Private Sub subSearchDevices(ByVal intClient As Integer, ByRef Device As Byte)
        Try
            ' The portal id is stored in the shared gintPortal right before the lookup, because
            ' the lookup predicate takes only the candidate portal.
            gintPortal = BitConverter.ToInt32(garrCommandFromClient, 2)
            Dim stPortal As stPortal = glistPortals.Find(AddressOf FindPortalBy_RedBr)
            If IsNothing(stPortal) Then
                Exit Sub
            End If
            ' Frame body: 0, the marker byte twice, then 1, 0, 20. The CRC is computed over this
            ' body only; the leading 33 and the trailing 10 are added afterwards.
            glistMessage.Clear()
            glistMessage.Add(0)
            If Device = 2 Then
                glistMessage.Add(241)
                glistMessage.Add(241)
            Else
                glistMessage.Add(242)
                glistMessage.Add(242)
            End If
            glistMessage.Add(1)
            glistMessage.Add(0)
            glistMessage.Add(20)
            glistMessage.AddRange(fnCRC_EWS(glistMessage))
            glistMessage.Insert(0, 33)
            glistMessage.Add(10)
            ' 513 bytes, so the up-to-512-byte read of stale data below fits.
            Dim buffer() As Byte = New [Byte](512) {}
            Dim intBytesCount As Integer
            Dim dtNow As Date = Now
            If stPortal.Network Then
                If stPortal.TCP_Client Is Nothing Then
                    Exit Sub
                End If
                ' Bytes already waiting on the socket are read and thrown away so that old data is
                ' not taken as the answer.
                If stPortal.TCP_Client.Available > 0 Then
                    stPortal.TCP_Stream.Read(buffer, 0, 512)
                End If
                If Not stPortal.TCP_Stream Is Nothing Then
                    ' The TCP path writes only the first 10 bytes of the frame, while the serial
                    ' path writes the whole list.
                    stPortal.TCP_Stream.Write(glistMessage.ToArray, 0, 10)
                End If
                ' Busy-waits with 1 ms sleeps until DateDiff counts more than 7 second boundaries.
                ' Devices are expected to answer within that window; anything arriving later is
                ' left unread.
                While DateDiff(DateInterval.Second, dtNow, Now) <= 7
                    Threading.Thread.Sleep(1)
                End While
                intBytesCount = stPortal.TCP_Client.Available
                ' Replies of 12 bytes or fewer are ignored, and nothing is sent back to the
                ' client.
                If intBytesCount > 12 Then
                    ReDim buffer(intBytesCount - 1)
                    stPortal.TCP_Stream.Read(buffer, 0, intBytesCount)
                End If
            Else
                ' The single shared serial port is reopened on the portal's COM name only when
                ' that name differs from the current one.
                If stPortal.Com <> comSerial.PortName Then
                    comSerial.Close()
                    comSerial.PortName = stPortal.Com
                    comSerial.Open()
                End If
                ' Unread input is cleared before writing, so every byte counted after the wait
                ' belongs to this search.
                comSerial.DiscardInBuffer()
                comSerial.Write(glistMessage.ToArray, 0, glistMessage.Count)
                While DateDiff(DateInterval.Second, dtNow, Now) <= 7
                    Threading.Thread.Sleep(1)
                End While
                intBytesCount = comSerial.BytesToRead
                If intBytesCount > 12 Then
                    ReDim buffer(intBytesCount - 1)
                    comSerial.Read(buffer, 0, intBytesCount)
                End If
            End If
            If intBytesCount > 12 Then
                Dim listOuput As New List(Of String)
                ' Steps through whole 13-byte records; with 30 bytes, i takes the values 0 and 13,
                ' and the last 4 bytes are ignored.
                For i = 0 To intBytesCount - 13 Step +13
                    Dim strTYPE As String = ""
                    ' The record's type code is placed in gintCT for the FindIndex predicate, and
                    ' then gintCT is overwritten with the index found, or -1.
                    gintCT = buffer(i + 7)
                    gintCT = glistControllerTypes.FindIndex(AddressOf FindControllerType_By_PCode)
                    If gintCT > -1 Then
                        strTYPE = glistControllerTypes(gintCT).Name
                    Else
                        ' If the type list has no match, the names of all gdtRType rows with that
                        ' PCode are joined with line breaks; no match at all gives "?".
                        Dim dr As DataRow
                        Dim cArrControlers() As DataRow
                        cArrControlers = gdtRType.Select("PCode = " & buffer(i + 7).ToString)
                        For Each dr In cArrControlers
                            strTYPE = strTYPE & dr.Item("Name").ToString & vbCrLf
                        Next
                        If strTYPE = "" Then
                            strTYPE = "?"
                        Else
                            ' Removes the final vbCrLf (two characters) left by the joining loop.
                            strTYPE = strTYPE.Remove(strTYPE.Length - 2, 2)
                        End If
                    End If
                    ' Record fields: bytes 1 to 3 form the serial text, byte 7 the type, and bytes
                    ' 8 and 9 are shown as "major.minor".
                    listOuput.Add(fnBytesArrayToSerial(buffer(i + 1), buffer(i + 2), buffer(i + 3)) & "|" & strTYPE & "|" & buffer(i + 8).ToString & "." & buffer(i + 9).ToString)
                Next
                If listOuput.Count > 0 Then
                    Dim strOutPutEWS As String = Join(listOuput.ToArray, "^")
                    If strOutPutEWS.Length > 0 Then
                        glistMessageForClient.Clear()
                        ' Reply: Device, 48, the 4-byte operator id, the 4-byte length of the
                        ' UTF-8 text, then the text itself.
                        glistMessageForClient.Add(Device)
                        glistMessageForClient.Add(48)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        Dim barrString As Byte() = System.Text.Encoding.UTF8.GetBytes(strOutPutEWS)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(barrString.Length))
                        glistMessageForClient.AddRange(barrString)
                        subSendEventToClient(intClient)
                    End If
                End If
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name + ", " & _
                            "Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Task 53 counts queued pending updates per controller and per reader and returns the totals.
    ''' Task 54 removes queued updates for the listed controllers and readers, or removes all of
    ''' them when both lists are empty.
    ''' </summary>
    Private Sub subObrabotiPendingUpdates(ByVal intClient As Integer)
        Try
            Dim i As Integer
            Dim intTask As Byte = garrCommandFromClient(1)
            Select Case intTask
                Case 53
                    ' Both lists are flat pairs [id, count, id, count, …]; for example, controller
                    ' updates for 5, 5 and 7 give [5, 2, 7, 1].
                    Dim listControllerUpdate As New List(Of Integer)
                    Dim listReaderdUpdate As New List(Of Integer)
                    Dim boolFound As Boolean
                    For Each pendingUpdate In listPendingUpdates
                        boolFound = False
                        ' A Task value below 100 marks a controller update; 100 and above marks a
                        ' reader update.
                        If pendingUpdate.Task < 100 Then
                            For i = 0 To listControllerUpdate.Count - 1 Step +2
                                If pendingUpdate.Controller_or_Reader = listControllerUpdate(i) Then
                                    listControllerUpdate(i + 1) += 1
                                    boolFound = True
                                    Exit For
                                End If
                            Next
                            If Not boolFound Then
                                listControllerUpdate.AddRange(New Integer() {pendingUpdate.Controller_or_Reader, 1})
                            End If
                        Else
                            For i = 0 To listReaderdUpdate.Count - 1 Step +2
                                If pendingUpdate.Controller_or_Reader = listReaderdUpdate(i) Then
                                    listReaderdUpdate(i + 1) += 1
                                    boolFound = True
                                    Exit For
                                End If
                            Next
                            If Not boolFound Then
                                listReaderdUpdate.AddRange(New Integer() {pendingUpdate.Controller_or_Reader, 1})
                            End If
                        End If
                    Next
                    ' Reply: 224, 53, the operator id, the total number of pending updates, then
                    ' each pair list preceded by its length.
                    glistMessageForClient.Clear()
                    glistMessageForClient.Add(224)
                    glistMessageForClient.Add(53)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                    glistMessageForClient.AddRange(BitConverter.GetBytes(listPendingUpdates.Count))
                    ' This length counts integers, not pairs, so it is twice the number of
                    ' distinct ids.
                    glistMessageForClient.AddRange(BitConverter.GetBytes(listControllerUpdate.Count))
                    For Each i In listControllerUpdate
                        glistMessageForClient.AddRange(BitConverter.GetBytes(i))
                    Next
                    glistMessageForClient.AddRange(BitConverter.GetBytes(listReaderdUpdate.Count))
                    For Each i In listReaderdUpdate
                        glistMessageForClient.AddRange(BitConverter.GetBytes(i))
                    Next
                    subSendEventToClient(intClient)
                Case 54
                    ' Request layout: controller count at byte 2 followed by 4-byte ids, then
                    ' reader count followed by 4-byte ids.
                    Dim boolDeleteAll As Boolean = True
                    Dim intCount As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    ' intCountAll is the offset of the last controller id; with 2 controllers the
                    ' ids sit at 6 and 10, and intCountAll = 2*4 + 2 = 10.
                    Dim intCountAll As Integer = intCount * 4 + 2
                    If intCount > 0 Then
                        boolDeleteAll = False
                        For i = 6 To intCountAll Step +4
                            TController = BitConverter.ToInt32(garrCommandFromClient, i)
                            listPendingUpdates.RemoveAll(AddressOf FindTaskByController)
                        Next
                    End If
                    ' The reader count follows straight after the last controller id: offset 14 in
                    ' the example above, or 6 when there are no controllers.
                    intCount = BitConverter.ToInt32(garrCommandFromClient, intCountAll + 4)
                    If intCount > 0 Then
                        boolDeleteAll = False
                        ' Reader ids start 4 bytes after the reader count. The end offset is
                        ' recomputed the same way, so 1 reader after 2 controllers gives a start
                        ' and an end of 18.
                        Dim intIndex As Integer = intCountAll + 8
                        intCountAll = intCount * 4 + intCountAll + 4
                        For i = intIndex To intCountAll Step +4
                            TReader = BitConverter.ToInt32(garrCommandFromClient, i)
                            listPendingUpdates.RemoveAll(AddressOf FindTaskByReader)
                        Next
                    End If
                    ' Both counts being zero means clear the whole queue.
                    If boolDeleteAll Then
                        listPendingUpdates.Clear()
                    End If
            End Select
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name + ", " & _
                            "Exception: ," & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles area commands: task 1 inserts, task 2 renames and task 3 deletes. Each success is
    ''' saved, logged as event 51001, 51002 or 51003 and broadcast with first byte 51. Errors go to
    ''' the current client as 51 plus a code: 254 for bad input, 252 for a duplicate name, 249 for a
    ''' missing site or an area still in use, 255 for an area not found, and 253 for other failures.
    ''' </summary>
    Sub subObrabotiAreas()
        Try
            Dim intTask As Byte = garrCommandFromClient(1)
            Select Case intTask
                Case 1 'insert
                    ' The payload length is a 16-bit value with the low byte first; bytes 2 = 44
                    ' and 3 = 1 give 44 + 256 = 300 bytes, copied from offset 4.
                    Dim intCountBytes As Integer = garrCommandFromClient(2) + (CInt(garrCommandFromClient(3)) << 8)
                    Dim arrCompressedData(0 To intCountBytes - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, arrCompressedData, 0, intCountBytes)
                    ' The bytes are turned back into a row shaped like gdtAreas; Nothing is
                    ' treated as bad input.
                    Dim drArea As DataRow = fnDeSerializeAndDeCompressDATAROW(arrCompressedData, gdtAreas)
                    If Not IsNothing(drArea) Then
                        If Not IsDBNull(drArea.Item("Name")) AndAlso _
                        Not IsDBNull(drArea.Item("Site")) Then
                            Dim drResult As DataRow
                            Dim strFilter As String
                            ' Single quotes are doubled for the filter syntax, so a name such as
                            ' O'Hara is matched as 'O''Hara'.
                            strFilter = "Name = '" & drArea.Item("Name").ToString.Replace("'", "''") & "'"
                            drResult = gdtAreas.Select(strFilter).FirstOrDefault
                            If IsNothing(drResult) Then
                                ' The new area is only added if its Site key exists in gdtSites.
                                If Not IsNothing(gdtSites.Rows.Find(CType(drArea.Item("Site"), Integer))) Then
                                    gdtAreas.Rows.Add(drArea)
                                    Dim strNewArea As String = drArea.Item("Name").ToString
                                    subDatabaseUpdate(gdtAreas, gaccdaAreas, gsqldaAreas)
                                    ' The row is selected again by name after saving, and that row
                                    ' is what gets logged and serialized.
                                    drResult = gdtAreas.Select("Name = '" & strNewArea.Replace("'", "''") & "'").FirstOrDefault
                                    If Not (IsNothing(drResult)) Then
                                        subWriteSistemEvent(drResult.Item("RedBr"), 51001, glistClients(intClientNowLoop).Operrator, _
                                                             drResult.Item("Name").ToString, glistClients(intClientNowLoop).OperatorName)
                                        With glistMessageForClient
                                            .Clear()
                                            .Add(51)
                                            .Add(1) '1=insert 2= update 3=delete
                                            'kazi koj go prati ova
                                            .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

                                            'prati koj e najaven
                                            Dim arrCompressedData2 As Byte() = fnSerializeAndCompressDATAROW(drResult)
                                            If Not IsNothing(arrCompressedData2) Then
                                                ' The row is serialized again, and only the low 16
                                                ' bits of its length are sent, in two bytes with the
                                                ' low byte first.
                                                .Add(arrCompressedData2.Count And 255)
                                                .Add((arrCompressedData2.Count >> 8) And 255)
                                                .AddRange(arrCompressedData2)
                                                subSendEventToAllClients()
                                            Else
                                                subSendErrorMessageToClient(intClientNowLoop, 51, 253)
                                            End If
                                        End With
                                    Else
                                        subSendErrorMessageToClient(intClientNowLoop, 51, 253)
                                    End If
                                Else
                                    subSendErrorMessageToClient(intClientNowLoop, 51, 249)
                                End If
                            Else
                                subSendErrorMessageToClient(intClientNowLoop, 51, 252)
                            End If
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 51, 254)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 51, 254)
                    End If
                Case 2 'update
                    ' Same length-prefixed payload layout as insert.
                    Dim intCountBytes As Integer = garrCommandFromClient(2) + (CInt(garrCommandFromClient(3)) << 8)
                    Dim arrCompressedData(0 To intCountBytes - 1) As Byte
                    Array.ConstrainedCopy(garrCommandFromClient, 4, arrCompressedData, 0, intCountBytes)
                    Dim drArea As DataRow = fnDeSerializeAndDeCompressDATAROW(arrCompressedData, gdtAreas)
                    If Not IsNothing(drArea) Then
                        ' The key comes from the client's row; only the Name column of the stored
                        ' row is changed below.
                        Dim intRedBr As Integer = drArea.Item("RedBr")
                        If Not IsDBNull(drArea.Item("Name")) Then
                            Dim drResult As DataRow
                            Dim strFilter As String
                            ' The filter leaves out the area's own row, so saving it under its
                            ' unchanged name is not counted as a duplicate.
                            strFilter = "Name = '" & drArea.Item("Name").ToString.Replace("'", "''") & "' AND RedBr <> " & intRedBr.ToString
                            drResult = gdtAreas.Select(strFilter).FirstOrDefault
                            If IsNothing(drResult) Then 'anti dupliciranje
                                ' A missing key gives error 255, not 252.
                                drResult = gdtAreas.Rows.Find(intRedBr)
                                'napraj update
                                If Not IsNothing(drResult) Then
                                    Dim strPreviosArea As String = drResult.Item("Name").ToString
                                    ' The previous name is kept so that event 51002 records what
                                    ' the area was called before.
                                    drResult.Item("Name") = drArea.Item("Name") 'IsNothing nema veze za so e update
                                    subDatabaseUpdate(gdtAreas, gaccdaAreas, gsqldaAreas)
                                    subWriteSistemEvent(drResult.Item("RedBr"), 51002, glistClients(intClientNowLoop).Operrator, _
                                                                                strPreviosArea, glistClients(intClientNowLoop).OperatorName)
                                    With glistMessageForClient
                                        .Clear()
                                        .Add(51)
                                        .Add(2) '1=insert 2= update 3=delete
                                        'kazi koj go prati ova
                                        .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                        'prati koj e najaven
                                        .Add(garrCommandFromClient(2))
                                        ' The broadcast repeats the client's own length bytes and
                                        ' compressed row instead of serializing the stored row
                                        ' again.
                                        .Add(garrCommandFromClient(3))
                                        .AddRange(arrCompressedData)
                                        subSendEventToAllClients()
                                    End With
                                Else
                                    subSendErrorMessageToClient(intClientNowLoop, 51, 255)
                                End If
                            Else
                                subSendErrorMessageToClient(intClientNowLoop, 51, 252)
                            End If
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 51, 254)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 51, 254)
                    End If
                Case 3 'delete
                    ' Task 3 carries only the 4-byte area key at offset 2.
                    Dim intRedBr As Integer = BitConverter.ToInt32(garrCommandFromClient, 2)
                    Dim drResult As DataRow = gdtAreas.Rows.Find(intRedBr)
                    Dim strDrNAme As String
                    ' An area that any reader uses as AreaEnter or AreaExit is refused with code
                    ' 249, and nothing is deleted.
                    If Not IsNothing(drResult) Then
                        'po nekoj area
                        If IsNothing(gdtReaders.Select("AreaEnter = " & intRedBr.ToString & " OR " _
                                                       & "AreaExit = " & intRedBr.ToString).FirstOrDefault) Then
                            ' The name is read before Delete, since a deleted row's values can no
                            ' longer be read.
                            strDrNAme = drResult.Item("Name").ToString
                            drResult.Delete()
                            subDatabaseUpdate(gdtAreas, gaccdaAreas, gsqldaAreas)
                            subWriteSistemEvent(intRedBr, 51003, glistClients(intClientNowLoop).Operrator, _
                                                                                strDrNAme, glistClients(intClientNowLoop).OperatorName)
                            With glistMessageForClient
                                .Clear()
                                .Add(51)
                                .Add(3) '1=insert 2= update 3=delete
                                'kazi koj go prati ova
                                .AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                                'prati koj e najaven
                                .Add(garrCommandFromClient(2))
                                ' The broadcast repeats the four key bytes exactly as the client
                                ' sent them.
                                .Add(garrCommandFromClient(3))
                                .Add(garrCommandFromClient(4))
                                .Add(garrCommandFromClient(5))
                                subSendEventToAllClients()
                            End With
                        Else
                            subSendErrorMessageToClient(intClientNowLoop, 51, 249)
                        End If
                    Else
                        subSendErrorMessageToClient(intClientNowLoop, 51, 255)
                    End If
            End Select
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name + ", " & _
                            "Exception: ," & ex.Message)
            ' Any exception in an area command also sends code 253 to the current client, on top
            ' of writing the log entry.
            subSendErrorMessageToClient(intClientNowLoop, 51, 253)
        End Try
    End Sub
End Class
