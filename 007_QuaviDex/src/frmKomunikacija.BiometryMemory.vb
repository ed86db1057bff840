' Handles client requests about the memory of fingerprint and digital readers: deleting one ID,
' reporting how many users a reader holds, wiping every finger, and queuing users for upload. Each
' handler finds the reader row, then its controller row, sets gintPortal and looks up
' gintPortalConfig before talking to the portal. It then builds a frame in glistMessage (reader
' address, command, CRC, a leading STX, a trailing EOT) and sends it with subSendCommand. Success
' is judged by how many bytes land in glistInData. Answers go out through glistMessageForClient as
' RSP_OPINFO, a sub-code from &H31 to &H34, then the operator id, and every handler clears and
' refills these shared buffers.
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level counters for subUploadUsersToBiometryReader: X holds the reader key read from
    ''' the request, Y walks the access-level table.
    ''' </summary>
    Private intUploadUsersToBiometryReaderX As Integer
    Private intUploadUsersToBiometryReaderY As Integer

    ''' <summary>
    ''' Loop index and running sum for the checksum built in fnDeleteIDFromReader's digital-reader
    ''' branch.
    ''' </summary>
    Private intDeleteIDFromReaderX As Integer
    Private intDeleteIDFromReaderY As Integer

    ''' <summary>
    ''' Returns True only once every expected acknowledgement has arrived; each early Exit Function
    ''' leaves the Boolean at its default False, so a missing controller, an unknown or disconnected
    ''' portal, or a short reply all report failure.
    ''' </summary>
    Private Function fnDeleteIDFromReader(ByRef rowReader As DataRow, ByVal uintID As UInteger) As Boolean
        On Error Resume Next

        'nadji portal i kontroler za citac
        Dim rowController As DataRow = gdtControlers.Rows.Find(CInt(rowReader("Controller")))
        If IsNothing(rowController) Then
            Exit Function
        End If

        'nadji index u konfiguracji portala
        gintPortal = CInt(rowController("Portal"))
        ' gintPortal is assigned just before this FindIndex; the index found here selects the
        ' portal used by every subSendCommand below.
        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
        If gintPortalConfig < 0 Then
            Exit Function
        End If

        If glistPortals(gintPortalConfig).Connected = False Then
            Exit Function
        End If

        Dim intReaderType As Integer = CInt(rowReader("Type"))

        With glistMessage
            .Clear()
            glistInData.Clear()
            'prepare command for Reader. It will be sent to Controller
            .AddRange(fnCalAddress(rowReader("Serial").ToString))

            'ovde treba proveriti da li je digitalna ili biometrija ugradjen u kontroler
            If fnIsBiometryDigitalPersona(intReaderType) Then
                'biometry
                .Add(LCMD_DUMMY)
                ' Frame body for the biometric branch is address, LCMD_DUMMY, a zero byte, the
                ' remove command, then the 4-byte ID.
                .Add(&H0)
                .Add(LCMD_BIO_RemoveUserTemplate)

                .AddRange(BitConverter.GetBytes(uintID))
                ' The CRC is computed before STX is inserted and EOT appended, so it covers only
                ' address, command and ID.
                .AddRange(fnCRC_EWS(glistMessage))
                .Insert(0, STX)
                .Add(EOT)

                glistInData.Clear()
                subSendCommand(LONGLENGHT_Send, 0, glistPortals(gintPortalConfig))

                ' A single reply byte is treated as the acknowledgement.
                If glistInData.Count <> 1 Then 'ACK očekujemo
                    Exit Function
                End If
            Else
                'digitalna citac
                .AddRange(Wq)
                .AddRange(BitConverter.GetBytes(uintID))
                .AddRange(R)
                'izracunaj checksum
                intDeleteIDFromReaderY = 0
                ' Adds items 6 through 11 of the unframed message; e.g. bytes 1,2,3,4,5,250 sum to
                ' 265, and 265 Mod 256 gives checksum byte 9. Six bytes peak at 1530, so the
                ' Integer cannot overflow.
                For intDeleteIDFromReaderX = 6 To 11
                    intDeleteIDFromReaderY += glistMessage.Item(intDeleteIDFromReaderX)
                Next intDeleteIDFromReaderX
                .Add(CByte(intDeleteIDFromReaderY Mod 256))
                'kraj izracunaj checksum sabiranje 11 na dole


                .Add(EOT)
                .AddRange(fnCRC_EWS(glistMessage))
                .Insert(0, STX)
                .Add(EOT)

                glistInData.Clear()
                subSendCommand(SHORTLENGHT_Send, 0, glistPortals(gintPortalConfig))

                ' The digital reader counts as acknowledged only when exactly 21 bytes come back.
                If glistInData.Count <> 21 Then 'ACK očekujemo
                    Exit Function
                End If
            End If 'da li je biometrija

            ' Only reader types 2 and 3 need a second removal command; every other type is
            ' finished once the first acknowledgement arrives.
            If Not (intReaderType = 2 OrElse intReaderType = 3) Then 'ako nije FT500 ili IN51
                Return True
            End If


            ' The frame is rebuilt from scratch with the same address and ID, but with the
            ' type-2/3 removal command.
            .Clear()
            glistInData.Clear()
            'prepare command for Reader. It will be sent to Controller
            .AddRange(fnCalAddress(rowReader("Serial").ToString))
            .Add(LCMD_DUMMY)
            .Add(&H0)
            .Add(LCMD_FT500_RemoveUserTemplate)
            .AddRange(BitConverter.GetBytes(uintID))
            .AddRange(fnCRC_EWS(glistMessage))
            .Insert(0, STX)
            .Add(EOT)

            subSendCommand(SHORTLENGHT_Send, 0, glistPortals(gintPortalConfig))

            ' The second command must also return one byte, otherwise the whole delete reports
            ' False.
            If glistInData.Count <> 1 Then 'ACK očekujemo
                Exit Function
            End If

        End With
        Return True
    End Function

    ''' <summary>
    ''' Reads a reader number from the request at offset 2; 0 means all readers. It queries each
    ''' biometric reader's user count and replies only to the requesting client.
    ''' </summary>
    Private Sub subReadersMemoryStatus(ByVal intClient As Integer)
        Try

            'Primopredaja
            '&H4, _<op id client razdvojnik> 2B _klijent id> =&H31, _reader red broj> 4B,bio red br 4B>
            'reader red broj > 4B = 0
            Dim intReader As Integer
            Dim intUsersInMemory As Integer
            ' Int32.MaxValue marks a reader whose portal was not found or whose reply had the
            ' wrong length.
            Dim intIntMax As Integer = CInt(Int32.MaxValue)
            Dim listIDS As New List(Of Integer)
            Dim strWhere As String

            ' Bytes 2 to 5 of the client command hold the reader number.
            intReader = BitConverter.ToInt32(garrCommandFromClient, 2)
            If intReader = 0 Then
                strWhere = ""
            Else
                strWhere = "RedBr = " & intReader.ToString
            End If

            Dim rowsReader() As DataRow
            ' An empty filter makes Select return every reader row; otherwise only the row whose
            ' RedBr matches.
            rowsReader = gdtReaders.Select(strWhere)

            For Each rowReader In rowsReader
                Dim intReaderType As Integer = CInt(rowReader("Type"))

                'ovde treba proveriti da li je digitalna ili biometrija ugradjen u kontroler
                If fnIsBiometry(intReaderType) Then
                    ' Reset per reader; readers that are not biometric or lack a controller leave
                    ' the count at its previous value.
                    intUsersInMemory = 0

                    'od kanta nadji portal i kontroler za citac
                    Dim rowController As DataRow = gdtControlers.Rows.Find(CInt(rowReader("Controller")))
                    If Not IsNothing(rowController) Then
                        'nadji index u konfiguracji portala
                        gintPortal = CInt(rowController("Portal"))
                        gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                        If gintPortalConfig < 0 Then
                            'ono sto ne nadje na portu  vrati kao int max
                            intUsersInMemory = intIntMax
                        ElseIf fnIsBiometryDigitalPersona(intReaderType) Then
                            'biometry
                            With glistMessage
                                .Clear()
                                'prepare command for Reader. It will be sent to Controller
                                .AddRange(fnCalAddress(rowReader("Serial").ToString))
                                .Add(LCMD_FUNCTION)
                                .Add(&H0)
                                .Add(&H1D)
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, STX)
                                .Add(EOT)

                                glistInData.Clear()
                                ' Asks for 13 bytes, but the reply is accepted only when exactly
                                ' 12 arrive.
                                subSendCommand(12 + 1, 0, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                                'ocekujem
                                '33, 2, 0 ,132, 0, 0, 0, 0, 0, 0, 10, 0, 253, 137
                                'prva 4 bajta posle 5 su broj usera u memoriji
                                If glistInData.Count = 12 Then
                                    ' Three low-order bytes from positions 6 to 8 form the count;
                                    ' e.g. bytes 10, 1, 0 give 10 + 256 = 266.
                                    intUsersInMemory = glistInData(6) + glistInData(7) * 256 + glistInData(8) * 65536
                                    ' Only readers that answered correctly are added, as a pair of
                                    ' reader RedBr and user count.
                                    listIDS.AddRange({CInt(rowReader("RedBr")), intUsersInMemory})
                                Else
                                    'ono sto ne nadje na portu  vrati kao int max
                                    intUsersInMemory = intIntMax
                                End If
                            End With

                        Else
                            'digitalna citac
                            With glistMessage
                                .Clear()
                                'prepare command for Reader. It will be sent to Controller
                                .AddRange(fnCalAddress(rowReader("Serial").ToString))
                                ' Fixed digital-reader query bytes, which include their own EOT
                                ' before the CRC is appended.
                                .AddRange({&HE, &H0, &H15, &H40, &H3, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H73, &HB6, EOT})
                                .AddRange(fnCRC_EWS(glistMessage))
                                .Insert(0, STX)
                                .Add(EOT)

                                glistInData.Clear()
                                subSendCommand(17 + 5, 0, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                                'ocekujemo u glistindata
                                '{02 02 00 0C 40 03 00 00 00 01 00 00 00 B7 4E 03}
                                'dok ona ne dobije '01 00 00 00  ne moze da registruje usera

                                If glistInData.Count = 21 Then
                                    ' For the 21-byte digital reply the count comes from positions
                                    ' 12 to 14 in the same low-byte-first order.
                                    intUsersInMemory = glistInData(12) + glistInData(13) * 256 + glistInData(14) * 65536
                                    listIDS.AddRange({CInt(rowReader("RedBr")), intUsersInMemory})
                                Else
                                    'ono sto ne nadje na portu  vrati kao int max
                                    intUsersInMemory = intIntMax
                                End If
                            End With
                        End If 'dal je biometry
                    End If
                End If 'dal je biometrija 

            Next

            glistMessageForClient.Clear()
            glistMessageForClient.Add(RSP_OPINFO)
            glistMessageForClient.Add(&H31)
            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

            ' For an all-readers request the reply carries reader 0, the pair count and the pairs.
            ' For one reader it carries that reader and the last computed count, which may be
            ' Int32.MaxValue.
            If intReader = 0 Then
                glistMessageForClient.AddRange(BitConverter.GetBytes(intReader))
                ' listIDS holds pairs, so e.g. two answering readers give four entries and a
                ' quantity of 2.
                Dim intQuantity As Integer = listIDS.Count \ 2
                'glist sadrzi parove  -red broj citaca
                '                     -broj usera u memoriji
                glistMessageForClient.AddRange(BitConverter.GetBytes(intQuantity))

                For Each intID As Integer In listIDS
                    glistMessageForClient.AddRange(BitConverter.GetBytes(intID))

                Next intID

            Else
                glistMessageForClient.AddRange(BitConverter.GetBytes(intReader))
                glistMessageForClient.AddRange(BitConverter.GetBytes(intUsersInMemory))
            End If

            ' Unlike the other handlers here, this answer goes only to the requesting client.
            subSendEventToClient(intClient)

        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Wipes all fingers from the reader named at offset 2 of the request, first dropping that
    ''' reader's pending tasks. It broadcasts result &amp;H32, and for types 2 and 3 it sends a
    ''' second command and broadcasts &amp;H33.
    ''' </summary>
    Private Sub subDeleteAllFingers(ByRef stClientX As stClient)
        Try
            Dim intReader As Integer

            intReader = BitConverter.ToInt32(garrCommandFromClient, 2)
            Dim rowReader As DataRow
            rowReader = gdtReaders.Rows.Find(intReader)
            If IsNothing(rowReader) Then Exit Sub

            TReader = CInt(rowReader("RedBr"))

            ' TReader is set first so that FindTaskByReader removes the pending updates belonging
            ' to this reader.
            listPendingUpdates.RemoveAll(AddressOf FindTaskByReader)

            'od citaca nadji portal i kontroler za citac
            Dim rowController As DataRow = gdtControlers.Rows.Find(CInt(rowReader("Controller")))
            If IsNothing(rowController) Then Exit Sub
            gintPortal = CInt(rowController("Portal"))

            'nadji index u konfiguracji portala
            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            If gintPortalConfig < 0 Then Exit Sub

            Dim intReaderType As Integer = CInt(rowReader("Type"))

            With glistMessage
                glistInData.Clear()
                .Clear()
                .AddRange(fnCalAddress(rowReader("Serial").ToString))
                Dim bAnswer As Byte = 0

                If fnIsBiometryDigitalPersona(intReaderType) Then
                    .Add(LCMD_FUNCTION)
                    .Add(&H0)
                    .Add(&H1C)
                    .AddRange(fnCRC_EWS(glistMessage))
                    .Insert(0, STX)
                    .Add(EOT)

                    'parametar je broj bajtova koje ocekujem
                    subSendCommand(4 + 1, 0, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 3000)

                    'odgovor je  STX, LEN, ADDR, RSP_OK, 253, 2 CRC LO, CRC HI, EOT
                    'ocekujem 33, 2, 0, 132, 0, 0, 0, 0, 0, 0, 10, 0, 209, 111
                    'odgovor je jedan bajt
                    'za biometriju?? 33, 1, 0, 1, 0, 0, 0, 0, 0, 0, 10, 0, 142, 253

                    If glistInData.Count = 1 Then
                        ' Success here needs exactly one reply byte equal to &HFF; anything else
                        ' leaves bAnswer at 0.
                        If glistInData.Item(0) = &HFF Then
                            bAnswer = 255
                        End If
                    End If

                Else
                    'digitalna
                    .AddRange({&HE, &H0, &H15, &H40, &H17, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H57, EOT})
                    .AddRange(fnCRC_EWS(glistMessage))
                    .Insert(0, STX)
                    .Add(EOT)

                    subSendCommand(16 + 4, 0, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 500)

                    ' For the digital reader any 21-byte reply counts as success; its contents are
                    ' not inspected.
                    If glistInData.Count = 21 Then
                        bAnswer = 255
                    End If
                End If 'da li je Biometrija

                glistMessageForClient.Clear()
                glistMessageForClient.Add(RSP_OPINFO)
                glistMessageForClient.Add(&H32)
                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowReader("RedBr"))))

                ' The broadcast result byte is 255 for success and 0 otherwise, followed by the
                ' reader's RedBr before it.
                glistMessageForClient.Add(bAnswer)
                subSendEventToAllClients()

                'provera da li je FT500
                If Not (intReaderType = 2 OrElse intReaderType = 3) Then 'ako nije FT500 ili IN51
                    ' Only reader types 2 and 3 continue to the second wipe and the follow-up
                    ' poll.
                    Exit Sub
                End If

                .Clear()
                glistInData.Clear()
                .AddRange(fnCalAddress(rowReader("Serial").ToString))
                .Add(LCMD_FUNCTION)
                .Add(&H0)
                .Add(&H4D)
                .AddRange(fnCRC_EWS(glistMessage))
                .Insert(0, STX)
                .Add(EOT)
                ' The reply to this command is not examined; glistInData is cleared again before
                ' polling.
                subSendCommand(16 + 4, 0, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 3000)

                ' The poll frame is just &H15 followed by the address, without CRC, STX or EOT.
                .Clear()
                .Add(&H15)
                .AddRange(fnCalAddress(rowReader("Serial").ToString))
                'nastavi sa citanjem kartice 21.05.2015
                glistInData.Clear()
                Dim intTry As Integer = 0

                ' At most two attempts, each after a 100 ms pause; glistInData is not cleared
                ' between tries, so any byte received ends the loop.
                For intTry = 1 To 2
                    System.Threading.Thread.Sleep(100)
                    subSendCommand(4 + 1, 0, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 3000)
                    If glistInData.Count > 0 Then Exit For
                Next intTry

                glistMessageForClient.Clear()
                glistMessageForClient.Add(RSP_OPINFO)
                glistMessageForClient.Add(&H33)
                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowReader("RedBr"))))


                ' Result &H33 reports 0 when nothing came back and &HFF when any byte did.
                If glistInData.Count = 0 Then
                    glistMessageForClient.Add(0)
                Else
                    glistMessageForClient.Add(&HFF)
                End If
                subSendEventToAllClients()

            End With
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Replaces the pending upload tasks for the reader named at offset 2 with one task per
    ''' eligible user. It then broadcasts &amp;H34 without contacting the reader itself.
    ''' </summary>
    Private Sub subUploadUsersToBiometryReader()
        Try
            'pogledaj za ovaj task da li ima vec neki pending over 100.

            Dim rowReader As DataRow
            intUploadUsersToBiometryReaderX = BitConverter.ToInt32(garrCommandFromClient, 2)
            rowReader = gdtReaders.Rows.Find(intUploadUsersToBiometryReaderX)
            If IsNothing(rowReader) Then Exit Sub

            TReader = CInt(rowReader("RedBr"))

            ' Existing entries matched by FindTaskByReader for this TReader are removed, so
            ' repeating the request does not stack duplicate tasks.
            listPendingUpdates.RemoveAll(AddressOf FindTaskByReader)

            Dim stTask As stPendingUpdate
            Dim booAddTask As Boolean

            For Each rowUser As DataRow In gdtUsers.Rows
                booAddTask = False
                ' A user stays eligible until a day past Stop; e.g. Stop yesterday at 12:00
                ' against Now today at 10:00 compares with yesterday 10:00 and passes.
                If CDate(rowUser("Stop")) > Now.AddDays(-1) Then
                    Dim rowAL As DataRow = gdtAL.Rows.Find(CInt(rowUser("AccessLevel")))
                    ' Users are skipped when their access level has no row or when the level is 2.
                    If Not IsNothing(rowAL) And CInt(rowUser("AccessLevel")) <> 2 Then 'ima AL, i nije Restricted
                        ' Level 1 qualifies for every reader without consulting the table.
                        If CInt(rowUser("AccessLevel")) = 1 Then 'All access
                            booAddTask = True
                        Else
                            If rowAL("Tabela").ToString.Length > 0 Then
                                ' Tabela is a comma-separated list converted to integers, and an
                                ' empty Tabela leaves the user out.
                                Dim intAL() As Integer = Array.ConvertAll(Split(rowAL("Tabela").ToString, ",", -1, CompareMethod.Binary), AddressOf ConvertStringToInt)
                                ' Only even positions are compared with TReader; e.g. Tabela
                                ' "5,1,7,3" checks 5 and 7, so reader 7 matches at index 2.
                                For intUploadUsersToBiometryReaderY = 0 To intAL.Count - 1 Step 2
                                    If intAL(intUploadUsersToBiometryReaderY) = TReader Then
                                        booAddTask = True
                                        Exit For
                                    End If
                                Next intUploadUsersToBiometryReaderY
                            Else
                                'nije all - nije R - ali nema tabelu 
                            End If
                        End If 'all access
                    End If 'ima AL
                End If ' aktivan je

                If booAddTask Then
                    With stTask
                        .Controller_or_Reader = TReader
                        ' Each queued entry carries this reader, Task code 100 and the user's
                        ' RedBr as an unsigned value.
                        .Task = 100
                        .User_or_ID = CUInt(rowUser("RedBr"))
                        listPendingUpdates.Add(stTask)
                    End With
                End If
            Next rowUser

            ' The broadcast carries sub-code &H34, the operator and the reader's RedBr, with no
            ' count of queued users.
            glistMessageForClient.Clear()
            glistMessageForClient.Add(RSP_OPINFO)
            glistMessageForClient.Add(&H34)
            glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowReader("RedBr"))))

            subSendEventToAllClients()

        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

End Class
