' Builds framed commands for reader controllers, sends them to a portal through subSendCommand and
' turns the replies collected in glistInData into return values or client events. Every frame is
' assembled in the shared glistMessage as address bytes, a two-byte little-endian count, a command
' byte and payload. The fnCRC_EWS checksum is taken over those bytes before '!' (33) is inserted
' in front and a line feed (10) is appended. Each method first finds the controller row, stores
' its portal in gintPortal and locates that portal's settings in glistPortals; it sends nothing if
' either lookup fails. glistMessage, glistInData, gintPortal, gintPortalConfig and uintX are
' shared fields, so an overlapping call would overwrite another call's frame or reply. Reader
' configuration sends up to six frames in a fixed order and reports each step's outcome, tagged
' with the step number, to clients.
Partial Public Class frmKomunikacija
    Inherits Form

    Private ReadOnly W() As Byte

    ''' <summary>
    ''' Scratch value that subConfigure_Readers shifts right to split 32-bit IDs into bytes; as a
    ''' field it is shared by all calls on this form.
    ''' </summary>
    Private uintX As UInteger

#Region "WORK ON SECOND RS485"
    ''' <summary>
    ''' Wraps RSMessage in a command-28 frame for the controller whose key is EWS and returns the
    ''' single reply byte. With no controller row, no portal entry, a reply that is not exactly one
    ''' byte, or an exception, the function ends without a Return value, so the caller gets 0.
    ''' </summary>
    Private Function fnSendMessageOnSecondRS485(ByVal EWS As Integer, ByVal RSMessage() As Byte) As Byte
        Try
            Dim dataRow As DataRow = gdtControlers.Rows.Find(EWS)

            If dataRow IsNot Nothing Then

                ' The controller's portal number goes into shared gintPortal before glistPortals
                ' is searched with FindPortalBy_RedBr; a negative index means no portal entry
                ' matched, and no frame is built.
                gintPortal = CInt(dataRow("Portal"))

                gintPortalConfig = glistPortals.FindIndex(New Predicate(Of stPortal)(AddressOf FindPortalBy_RedBr))

                If gintPortalConfig >= 0 Then

                    With glistMessage
                        .Clear()
                        .AddRange(DirectCast(dataRow("arrAdresa"), Byte()))
                        ' The count covers the command byte plus the payload, e.g. a 4-byte
                        ' RSMessage gives 5, sent as 05 00; CUShort throws above 65535, which the
                        ' Catch only logs.
                        .AddRange(BitConverter.GetBytes(CUShort(RSMessage.Count + 1)))
                        .Add(28) 'Command byte

                        .AddRange(RSMessage)

                        ' The CRC is appended before the start byte is inserted, so it covers
                        ' address through payload but neither '!' nor the final line feed.
                        .AddRange(fnCRC_EWS(glistMessage))
                        .Insert(0, 33) 'sent start byte (!)
                        .Add(10) 'Sent stop byte (EOF-End of line - Nova linija)
                    End With

                    ' Cleared first so the length check below sees only this command's reply.
                    glistInData.Clear()

                    ' The timeout is the portal's ResponseTime plus 100; fnSetCounter and
                    ' fnGetCounter add only 10.
                    subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 100)

                    If glistInData.Count = 1 Then
                        Return CByte(glistInData.Item(0))
                    End If

                End If
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Sends command 'N' with a 16-bit counter to the controller and returns the one-byte reply, or
    ''' 0 on any lookup failure, wrong reply length or exception.
    ''' </summary>
    Private Function fnSetCounter(ByVal EWS As Integer, ByVal Counter As UShort) As Byte

        Try
            Dim dataRow As DataRow = gdtControlers.Rows.Find(EWS)

            If dataRow IsNot Nothing Then

                gintPortal = CInt(dataRow("Portal"))

                gintPortalConfig = glistPortals.FindIndex(New Predicate(Of stPortal)(AddressOf FindPortalBy_RedBr))

                If gintPortalConfig >= 0 Then

                    With glistMessage
                        .Clear()
                        .AddRange(DirectCast(dataRow("arrAdresa"), Byte()))
                        ' Count 3 is the 'N' byte plus the two counter bytes.
                        .AddRange(New Byte() {03, 00})
                        .Add(Asc("N"))
                        ' BitConverter emits the counter low byte first on little-endian machines,
                        ' e.g. 300 becomes 2C 01.
                        .AddRange(BitConverter.GetBytes(Counter))
                        .AddRange(fnCRC_EWS(glistMessage))
                        .Insert(0, 33)
                        .Add(10)
                    End With

                    glistInData.Clear()

                    subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 10)

                    If glistInData.Count = 1 Then
                        Return CByte(glistInData.Item(0))
                    End If

                End If
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Asks the controller for its counter with command 'O' (79) and returns two bytes; {255, 255}
    ''' is returned unless the reply is exactly 10 bytes long.
    ''' </summary>
    Private Function fnGetCounter(ByVal EWS As Integer) As Byte()

        Dim tmpArr() As Byte = {255, 255}

        Try
            Dim dataRow As DataRow = gdtControlers.Rows.Find(EWS)

            If dataRow IsNot Nothing Then

                gintPortal = CInt(dataRow("Portal"))

                gintPortalConfig = glistPortals.FindIndex(New Predicate(Of stPortal)(AddressOf FindPortalBy_RedBr))

                If gintPortalConfig >= 0 Then

                    With glistMessage
                        .Clear()
                        .AddRange(DirectCast(dataRow("arrAdresa"), Byte()))
                        ' Count 1: the request carries only the 'O' byte.
                        .AddRange(New Byte() {01, 00})
                        .Add(79) 'O
                        .AddRange(fnCRC_EWS(glistMessage))
                        .Insert(0, 33) '!
                        .Add(10) 'New Line
                    End With

                    glistInData.Clear()

                    subSendCommand(9, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 10)

                    ' Only a full 10-byte reply is used; bytes 6 and 7 hold the counter, so a
                    ' shorter or longer reply leaves the 255, 255 default.
                    If glistInData.Count = 10 Then

                        tmpArr(0) = glistInData.Item(6)
                        tmpArr(1) = glistInData.Item(7)

                    End If

                End If
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
        Finally
        End Try

        Return tmpArr

    End Function

#End Region

    '/* added multiple field when configuring readers */
    Friend Sub subConfigure_Readers(ByVal intClient As Integer, ByRef rowR As DataRow)

        ' Every failing statement is skipped and the next one runs, with nothing logged, except
        ' the Wiegand data step, which logs and sends no frame. Each later step still checks
        ' glistInData to decide what to report.
        On Error Resume Next

        Dim j As Integer, intReaderType As Integer, blnWiegandData As Boolean
        ' The controller is looked up through the reader row's Controller column, while the reader
        ' itself is addressed through fnCalAddress of its Serial.
        Dim dataRow As DataRow = gdtControlers.Rows.Find(CInt(rowR("Controller")))

        If dataRow IsNot Nothing Then

            gintPortal = CInt(dataRow("Portal"))

            gintPortalConfig = glistPortals.FindIndex(New Predicate(Of stPortal)(AddressOf FindPortalBy_RedBr))

            If gintPortalConfig >= 0 Then

                intReaderType = CInt(rowR("Type"))

                '!1023.CALCADRESS.Q.02000000.01.20.00.01.00.30.15.FF.FF.00.00.00.00.00.#

                '!1.CALCADRESS.Q.30.00.51.10.00.20.00.20.FF.00.11.FF.11.FF.11.FF.11.00.00.00.00.FF.CRC.#

                With glistMessage
                    .Clear()

                    .AddRange(fnCalAddress(rowR("Serial").ToString))
                    ' Count 30 = 'Q' + four range bytes + 25 setting bytes; the range 16..40
                    ' inclusive also spans 25 values, so adding or removing a setting below means
                    ' changing all three.
                    .Add(30)
                    .Add(0)
                    .Add(Asc("Q"))
                    .Add(16)
                    .Add(0)
                    .Add(40)
                    .Add(0)

                    ' PINLength 0 or 1 is sent as is; any other value is replaced by Value1 of the
                    ' system parameter 'KeyLenght'.
                    Select Case CByte(rowR("PINLength"))
                        Case 0, 1
                            .Add(CByte(rowR("PINLength")))
                        Case Else
                            .Add(CByte(gdtSistem.Select("Parameter = 'KeyLenght'").First.Item("Value1")))
                    End Select

                    .Add(CByte(rowR("BuzzerLevel")))

                    ' The entry mode byte depends on the reader type, e.g. type 10 with EntryMode
                    ' 100 sends 4; types 20/28/40/45 send 74 for 170, 142 for 255, and 240
                    ' otherwise; unlisted types send EntryMode unchanged.
                    Select Case intReaderType
                        Case 10
                            .Add(CInt(rowR("EntryMode")) - 96)
                        Case 16, 19, 24, 27, 36, 39, 41, 44
                            .Add(240)
                        ' For these types only 172 and 252 are translated (252 becomes 238); any
                        ' other EntryMode falls back to 240.
                        Case 17, 18, 25, 26, 37, 38, 42, 43
                            Select Case CInt(rowR("EntryMode"))
                                Case 172
                                    .Add(172)
                                Case 252
                                    .Add(238)
                                Case Else
                                    .Add(240)
                            End Select
                        Case 20, 28, 40, 45
                            Select Case CInt(rowR("EntryMode"))
                                Case 170
                                    .Add(74)
                                Case 255
                                    .Add(142)
                                Case Else
                                    .Add(240)
                            End Select
                        Case Else
                            .Add(CByte(rowR("EntryMode")))
                    End Select

                    .Add(CByte(rowR("SendWrongFinger")))

                    ' Each ID is sent as four bytes, least significant first, e.g. WrongFingerID
                    ' 258 gives 02 01 00 00.
                    uintX = CUInt(rowR("WrongFingerID"))

                    For j = 1 To 4
                        .Add(CByte((uintX) And 255))
                        uintX >>= 8
                    Next j

                    .Add(CByte(rowR("SendWrongKeycode")))

                    uintX = CUInt(rowR("WrongKeycodeID"))

                    For j = 1 To 4
                        .Add(CByte((uintX) And 255))
                        uintX >>= 8
                    Next j

                    .Add(CByte(rowR("ASendWiegand")))
                    uintX = CUInt(rowR("AID"))
                    For j = 1 To 4
                        .Add(CByte((uintX) And 255))
                        uintX >>= 8
                    Next j

                    .Add(CByte(rowR("BSendWiegand")))
                    uintX = CUInt(rowR("BID"))
                    For j = 1 To 4
                        .Add(CByte((uintX) And 255))
                        uintX >>= 8
                    Next j

                    .Add(CByte(rowR("BackLight")))

                    ' The last setting byte is 255 only for types 19, 27, 39 and 44.
                    Select Case intReaderType
                        Case 19, 27, 39, 44
                            .Add(255)
                        Case Else
                            .Add(0)
                    End Select

                    .AddRange(fnCRC_EWS(glistMessage))
                    .Insert(0, 33)
                    .Add(10)

                End With

                glistInData.Clear()

                ' The reply from this step decides both the client report and whether the later
                ' steps run at all.
                subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 1000)

                ' Client report layout: 254, event 115, the reader's RedBr as four bytes, a
                ' success flag, then the step number (1 here).
                If glistClients.Count > 0 Then

                    glistMessageForClient.Clear()

                    glistMessageForClient.Add(255 - 1)
                    glistMessageForClient.Add(115)
                    glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                    ' Success means a single reply byte equal to 255; any other single byte, no
                    ' reply or a longer reply reports 0.
                    If glistInData.Count = 1 Then 'Ovo je zamjena za AccessLevelEnabled funkciju
                        If glistInData.Item(0) = 255 Then
                            glistMessageForClient.Add(1)
                        Else
                            glistMessageForClient.Add(0)
                        End If
                    Else
                        glistMessageForClient.Add(0)
                    End If

                    glistMessageForClient.Add(1)

                    subSendEventToClient(intClient)

                End If

                ' Steps 2 to 6 run only when step 1 got a one-byte reply of any value, so a reader
                ' that answered with a non-255 byte is still configured further.
                If glistInData.Count = 1 Then

                    With glistMessage

                        .Clear()

                        .AddRange(fnCalAddress(rowR("Serial").ToString))
                        .Add(6) 'Command byte
                        .Add(0)
                        .Add(Asc("Q"))
                        ' Range 62..62 covers the one SecurityLevel byte, hence count 6 = 'Q' + 4
                        ' + 1.
                        .Add(62)
                        .Add(0)
                        .Add(62)
                        .Add(0)

                        .Add(CByte(rowR("SecurityLevel"))) 'Security Level

                        .AddRange(fnCRC_EWS(glistMessage))
                        .Insert(0, 33) 'sent start byte (!)
                        .Add(10) 'Sent stop byte (EOF-End of line - Nova linija)

                    End With

                    glistInData.Clear()

                    subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 1000)

                    If glistClients.Count > 0 Then

                        glistMessageForClient.Clear()

                        glistMessageForClient.Add(255 - 1)
                        glistMessageForClient.Add(115)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                        If glistInData.Count = 1 Then
                            If glistInData.Item(0) = 255 Then
                                glistMessageForClient.Add(1)
                            Else
                                glistMessageForClient.Add(0)
                            End If
                        Else
                            glistMessageForClient.Add(0)
                        End If

                        glistMessageForClient.Add(2)

                        subSendEventToClient(intClient)

                    End If

                    '/* Standard Beeping Mode without Unpleasant Beeping (does not affect
                    '   user list automatism) */

                    If Not fnIsBiometryDigitalPersona(intReaderType) Then
                        ' Steps 3 to 5 are sent only to reader types for which
                        ' fnIsBiometryDigitalPersona returns False; other readers skip straight to
                        ' the Wiegand step.
                        With glistMessage
                            '/* Set biometric reader to standard beeping mode: */

                            .Clear()

                            .AddRange(fnCalAddress(rowR("Serial").ToString))
                            ' W's bytes go between the address and the security level, ahead of
                            ' the CRC; this frame uses no count bytes of its own.
                            .AddRange(W)
                            .Add(CByte(rowR("SecurityLevel")))

                            .Add(0)
                            .Add(0)
                            .Add(0)

                            .Add(102)
                            ' The checksum-like byte follows SecurityLevel, e.g. level 2 gives
                            ' 169.
                            .Add(167 + CInt(rowR("SecurityLevel")))
                            .Add(10)

                            .AddRange(fnCRC_EWS(glistMessage))
                            .Insert(0, 33) 'sent start byte (!)
                            .Add(10) 'Sent stop byte (EOF)

                        End With

                        glistInData.Clear()

                        ' This step and step 5 are judged by a 21-byte reply instead of a single
                        ' 255 byte.
                        subSendCommand(20, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 1000)

                        If glistClients.Count > 0 Then

                            glistMessageForClient.Clear()

                            glistMessageForClient.Add(255 - 1)
                            glistMessageForClient.Add(115)
                            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                            ' Any reply length other than 21 reports failure for step 3.
                            If glistInData.Count = 21 Then
                                glistMessageForClient.Add(1)
                            Else
                                glistMessageForClient.Add(0)
                            End If
                            glistMessageForClient.Add(3)

                            subSendEventToClient(intClient)

                        End If

                        'Set Sensitivity Level

                        '0: very high, 1: high, 2: automatic, 3: low

                        With glistMessage

                            .Clear()

                            .AddRange(fnCalAddress(rowR("Serial").ToString))

                            .Add(6) 'Command byte
                            .Add(0)
                            .Add(Asc("Q")) 'command byte
                            .Add(&H2F) '47 decimal
                            .Add(0)
                            .Add(&H2F)
                            .Add(0)

                            ' Adds 48 so sensitivity 0..3 is sent as the ASCII digits '0'..'3'
                            ' (48..51).
                            .Add(CInt(rowR("Sensitivity")) + 48)

                            .AddRange(fnCRC_EWS(glistMessage))
                            .Insert(0, 33) 'sent start byte (!)
                            .Add(10) 'Sent stop byte (EOF)

                        End With

                        glistInData.Clear()

                        subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 1000)

                        ' The step 4 report is built and sent whatever glistClients holds.
                        glistMessageForClient.Clear()

                        glistMessageForClient.Add(255 - 1)
                        glistMessageForClient.Add(115)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                        If glistInData.Count = 1 Then
                            If glistInData.Item(0) = 255 Then
                                glistMessageForClient.Add(1)
                            Else
                                glistMessageForClient.Add(0)
                            End If
                        Else
                            glistMessageForClient.Add(0)
                        End If

                        glistMessageForClient.Add(4)

                        subSendEventToClient(intClient)

                        With glistMessage
                            '/* Set fingerprint standard security level: */

                            .Clear()

                            .AddRange(fnCalAddress(rowR("Serial").ToString))
                            .AddRange(W)
                            ' Same layout as the step 3 frame, but carrying the sensitivity digit
                            ' instead of the security level.
                            .Add(CInt(rowR("Sensitivity")) + 48)

                            .Add(0)
                            .Add(0)
                            .Add(0)

                            .Add(128)
                            ' E.g. Sensitivity 3 gives 244; a sum above 255 cannot be added to the
                            ' byte list and, under Resume Next, that byte is skipped.
                            .Add(241 + CInt(rowR("Sensitivity")))
                            .Add(10)

                            .AddRange(fnCRC_EWS(glistMessage))
                            .Insert(0, 33) 'sent start byte (!)
                            .Add(10) 'Sent stop byte (EOF)

                        End With

                        glistInData.Clear()

                        subSendCommand(20, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 1000)

                        If glistClients.Count > 0 Then

                            glistMessageForClient.Clear()

                            glistMessageForClient.Add(255 - 1)
                            glistMessageForClient.Add(115)
                            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                            If glistInData.Count = 21 Then
                                glistMessageForClient.Add(1)
                            Else
                                glistMessageForClient.Add(0)
                            End If
                            glistMessageForClient.Add(5)

                            subSendEventToClient(intClient)

                        End If

                    End If

                    '/* Set Wiegand Format */

                    With glistMessage
                        .Clear()

                        .AddRange(fnCalAddress(rowR("Serial").ToString))

                        ' Count 69 = 'Q' + four range bytes + 64 data bytes, matching the range
                        ' &H80..&HBF inclusive, so the Wiegand Data entry is expected to hold 64
                        ' comma-separated values.
                        .Add(69)
                        .Add(0)
                        .Add(Asc("Q")) 'command byte
                        .Add(&H80)
                        .Add(0)
                        .Add(&HBF)
                        .Add(0)

                        ' Err is cleared just before the lookup and conversion so that Err.Number
                        ' afterwards reflects only them, e.g. a WType with no row in gdtWiegand or
                        ' a value ConvertStringToByte rejects.
                        Err.Clear()
                        glistMessage.AddRange(Array.ConvertAll(Split(gdtWiegand.Rows.Find(CInt(rowR("WType"))).Item("Data").ToString, ","), AddressOf ConvertStringToByte))
                        blnWiegandData = (Err.Number = 0)
                        If Not blnWiegandData Then subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + Err.Description)

                        .AddRange(fnCRC_EWS(glistMessage))
                        .Insert(0, 33) 'sent start byte (!)
                        .Add(10) 'Sent stop byte (EOF)
                    End With

                    glistInData.Clear()

                    ' When the data step failed, the frame is built but not sent, and glistInData
                    ' stays empty.
                    If blnWiegandData Then subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 1000)

                    If glistClients.Count > 0 Then

                        glistMessageForClient.Clear()

                        glistMessageForClient.Add(255 - 1)
                        glistMessageForClient.Add(115)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                        ' With no frame sent, Count is 0, so step 6 is reported as failed.
                        If glistInData.Count = 1 Then
                            If glistInData.Item(0) = 255 Then
                                glistMessageForClient.Add(1)
                            Else
                                glistMessageForClient.Add(0)
                            End If
                        Else
                            glistMessageForClient.Add(0)
                        End If
                        glistMessageForClient.Add(6)

                        subSendEventToClient(intClient)

                    End If

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Resends only the PIN length setting (range 16..16, one value byte, count 6) and reports the
    ''' result to all connected clients with event 117, using Try/Catch instead of Resume Next.
    ''' </summary>
    Private Sub subConfigure_Readers_Keylenght(ByVal rowR As DataRow)

        Try
            Dim dataRow As DataRow = gdtControlers.Rows.Find(CInt(rowR("Controller")))

            If dataRow IsNot Nothing Then

                gintPortal = CInt(dataRow("Portal"))

                gintPortalConfig = glistPortals.FindIndex(New Predicate(Of stPortal)(AddressOf FindPortalBy_RedBr))

                If gintPortalConfig > -1 Then

                    '!1023.CALCADRESS.Q.02000000.01.20.00.01.00.30.15.FF.FF.00.00.00.00.00.#

                    '!1.CALCADRESS.Q.30.00.51.10.00.20.00.20.FF.00.11.FF.11.FF.11.FF.11.00.00.00.00.FF.CRC.#

                    With glistMessage
                        .Clear()

                        .AddRange(fnCalAddress(rowR("Serial").ToString))
                        .Add(6)
                        .Add(0)
                        .Add(Asc("Q"))
                        .Add(16)
                        .Add(0)
                        .Add(16)
                        .Add(0)

                        ' Same rule as in subConfigure_Readers: 0 or 1 is kept, other values take
                        ' the system 'KeyLenght' parameter.
                        Select Case CByte(rowR("PINLength"))
                            Case 0, 1
                                .Add(CByte(rowR("PINLength")))
                            Case Else
                                .Add(CByte(gdtSistem.Select("Parameter = 'KeyLenght'").First.Item("Value1")))
                        End Select

                        .AddRange(fnCRC_EWS(glistMessage))
                        .Insert(0, 33) 'sent start byte (!)
                        .Add(10) 'Sent stop byte (EOF)
                    End With

                    glistInData.Clear()

                    subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 1000)

                    If glistClients.Count > 0 Then

                        glistMessageForClient.Clear()

                        glistMessageForClient.Add(255 - 1)
                        ' Event 117 separates this report from the 115 reports of the full
                        ' configuration; the step number is always 1.
                        glistMessageForClient.Add(117)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                        If glistInData.Count = 1 Then
                            If glistInData.Item(0) = 255 Then
                                glistMessageForClient.Add(1)
                            Else
                                glistMessageForClient.Add(0)
                            End If
                        Else
                            glistMessageForClient.Add(0)
                        End If

                        glistMessageForClient.Add(1)

                        subSendEventToAllClients()

                    End If

                End If
            End If
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
        Finally
        End Try

    End Sub
End Class
