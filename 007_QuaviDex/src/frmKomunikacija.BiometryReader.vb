' Drives biometric fingerprint readers over a portal link. It covers capturing a swiped template,
' reading reader properties, checking online status, calibrating the sensor, and pushing a user
' with templates and key code to a reader. Most outgoing frames are built in the shared
' glistMessage list as reader address, payload and fnCRC_EWS checksum, then wrapped with a leading
' &H21 and a trailing 10 before subSendCommand is called; replies are read from the shared
' glistInData list afterwards. Each method sets gintPortal and looks up gintPortalConfig in
' glistPortals, so these form-wide values change on every call. Replies for a remote client are
' built in glistMessageForClient as 254, a per-command byte and the reader's RedBr as four bytes,
' and go out through subSendEventToClient.
Imports System.Threading

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fixed byte sequences appended as they stand into frames: Wx by the properties request, Wq by
    ''' the non-DigitalPersona user frame, and Ws and Wy around the user ID in each
    ''' non-DigitalPersona template frame.
    ''' </summary>
    Private ReadOnly Wx As Byte()
    Private ReadOnly Wq As Byte()
    Private ReadOnly Ws As Byte()
    Private ReadOnly Wy As Byte()
    ''' <summary>
    ''' Scratch values for fnAddUserToReader, reused as loop counters, checksum sums, template
    ''' quality and key-code digit index. Because they are fields, each stage must assign them
    ''' before use rather than rely on a zero start.
    ''' </summary>
    Private intAddUserToReaderX As Integer
    Private intAddUserToReaderY As Integer
    Private intAddUserToReaderZ As Integer

    ''' <summary>
    ''' Asks the reader for a swipe and then polls up to 14 times for a 393-byte reply; the captured
    ''' reply is left in glistInData for the caller. Returns True only when that reply passes the
    ''' quality test for the reader type; an unknown portal or a first reply other than 255 leaves
    ''' it False.
    ''' </summary>
    Friend Function fnGet_Template_By_Swipe(ByRef rowR As DataRow, ByRef intPortal As Integer) As Boolean
        'On Error Resume Next

        fnGet_Template_By_Swipe = False
        glistInData.Clear()

        With glistMessage
            .Clear()
            .AddRange(fnCalAddress(rowR("Serial").ToString))
            .Add(1)
            .Add(0)
            .Add(79)
            ' The checksum is taken before &H21 is inserted, so it covers only the address and
            ' payload; swapping these two lines would change every frame.
            .AddRange(fnCRC_EWS(glistMessage))
            .Insert(0, &H21)
            .Add(10)
            ' gintPortal is assigned right before the FindIndex lookup, which takes no other
            ' argument, so this order must stay.
            gintPortal = intPortal
            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            If gintPortalConfig >= 0 Then
                subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                If glistInData.Count > 0 Then
                    ' A leading 255 is the reader's acceptance of the swipe request; any other
                    ' value skips polling and returns False.
                    If glistInData(0) = 255 Then
                        glistInData.Clear()
                        .Clear()
                        ' Polling frames are just 0 followed by the address, with no checksum or
                        ' &H21/10 wrapping.
                        .Add(0)
                        .AddRange(fnCalAddress(rowR("Serial").ToString))
                        ' Each pass waits about 2 s before polling, so a reader that never
                        ' delivers blocks this call for roughly 14 × 2 s plus the send times.
                        For k = 1 To 14
                            tmrEWSWaitForResponse.Interval = 2000
                            tmrEWSWaitForResponse.Enabled = True
                            ' Sleeps and pumps messages while the timer stays enabled; DoEvents is
                            ' needed so a Windows Forms timer can tick and the UI stays
                            ' responsive.
                            Do
                                Thread.Sleep(1)
                                Application.DoEvents()
                            Loop While tmrEWSWaitForResponse.Enabled
                            subSendCommand(394, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                            If glistInData.Count = 393 Then
                                ' The thresholds match fnAddUserToReader: DigitalPersona templates
                                ' are kept only when byte 6 is exactly &HC9, others when byte 6 is
                                ' below 101 (&H65) and byte 7 is 68, 77 or 80.
                                If fnIsBiometryDigitalPersona(rowR("Type")) Then
                                    If glistInData(6) = &HC9 Then
                                        fnGet_Template_By_Swipe = True
                                        Exit For
                                    End If
                                Else
                                    If glistInData(6) < 101 Then
                                        Select Case glistInData(7)
                                            Case 68, 77, 80
                                                fnGet_Template_By_Swipe = True
                                                Exit For
                                        End Select
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Sends the Wx request and, only when exactly 188 bytes come back, forwards selected reply
    ''' bytes to the client; any other reply count sends nothing.
    ''' </summary>
    Private Sub subRead_Properties_From_BiometryReader(intClient As Integer, ByRef rowR As DataRow)
        'On Error Resume Next

        Dim rowT As DataRow

        With glistMessage
            .Clear()
            .AddRange(fnCalAddress(rowR("Serial").ToString))
            .AddRange(Wx)
            .AddRange(fnCRC_EWS(glistMessage))
            .Insert(0, &H21)
            .Add(10)
        End With

        glistInData.Clear()
        rowT = gdtControlers.Rows.Find(CInt(rowR("Controller")))

        If Not IsNothing(rowT) Then
            gintPortal = rowT("Portal")
            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            If gintPortalConfig >= 0 Then
                subSendCommand(189, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                If glistInData.Count = 188 Then
                    ' Client message length: 2 header bytes + 4 RedBr bytes + 3 bytes (10 to 12) +
                    ' 23 bytes (36 to 58) = 32 bytes.
                    With glistMessageForClient
                        .Clear()
                        .Add(254)
                        .Add(&H72)
                        ' BitConverter writes the Integer in machine byte order, little-endian on
                        ' x86, so RedBr 5 becomes 5,0,0,0.
                        .AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                        .Add(glistInData(10))
                        .Add(glistInData(11))
                        .Add(glistInData(12))
                        For i = 36 To 58
                            .Add(glistInData(i))
                        Next
                    End With

                    subSendEventToClient(intClient)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the online query and always answers the client, even if the reader was silent: status
    ''' 11 plus reply bytes 6 to 8 when exactly 11 bytes arrived, otherwise status 0 with no data
    ''' bytes, giving 10 or 7 bytes in total.
    ''' </summary>
    Private Sub subCheckReaderOnline(intClient As Integer, ByRef rowR As DataRow)
        'On Error Resume Next

        Dim rowT As DataRow
        Dim rowT2 As DataRow


        rowT = gdtControlers.Rows.Find(CInt(rowR("Controller")))

        If Not IsNothing(rowT) Then
            gintPortal = rowT("Portal")
            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            If gintPortalConfig >= 0 Then
                With glistMessage
                    .Clear()
                    .AddRange(fnCalAddress(rowR("Serial").ToString))
                    .Add(1) 'len
                    .Add(0)
                    .Add(20)    'check online status
                    .AddRange(fnCRC_EWS(glistMessage))
                    .Insert(0, &H21)
                    .Add(10)
                End With

                glistInData.Clear()
                subSendCommand(12, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                rowT2 = gdtControlers.Rows.Find(rowR("Controller"))
                If Not IsNothing(rowT2) Then
                    rowT2("Name").ToString()
                End If

                With glistMessageForClient
                    .Clear()
                    .Add(254)
                    .Add(&H71)
                    .AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                    If glistInData.Count = 11 Then
                        .Add(11)
                    Else
                        .Add(0)
                    End If
                    If glistInData.Count = 11 Then
                        .Add(glistInData(6))
                        .Add(glistInData(7))
                        .Add(glistInData(8))
                    End If
                End With

                subSendEventToClient(intClient)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends two fixed 16-byte commands about 2 s apart; only the second reply is checked. The
    ''' client always gets a 7-byte message with status 21 when exactly 21 bytes came back, else 0.
    ''' </summary>
    Private Sub subCalibrateSensor(intClient As Integer, ByRef rowR As DataRow)
        'On Error Resume Next

        Dim rowT As DataRow


        rowT = gdtControlers.Rows.Find(CInt(rowR("Controller")))

        If Not IsNothing(rowT) Then
            gintPortal = rowT("Portal")
            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            If gintPortalConfig >= 0 Then
                With glistMessage
                    .Clear()
                    .AddRange(fnCalAddress(rowR("Serial").ToString))
                    Dim bytMessage() As Byte = {&HE, 0, &H15, &H40, &H1A, 0, 0, 0, 0, 0, 0, 0, 0, 0, &H5A, &HA}
                    .AddRange(bytMessage)
                    .AddRange(fnCRC_EWS(glistMessage))
                    .Insert(0, &H21)
                    .Add(10)
                End With

                glistInData.Clear()
                ' The reply to this first command is cleared before the next send and never
                ' inspected.
                subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                ' This pause gives the reader time between the two commands; it ends only once the
                ' timer becomes disabled.
                tmrEWSWaitForResponse.Interval = 2000
                tmrEWSWaitForResponse.Enabled = True

                Do
                    Thread.Sleep(1)
                    Application.DoEvents()
                Loop While tmrEWSWaitForResponse.Enabled

                With glistMessage
                    .Clear()
                    .AddRange(fnCalAddress(rowR("Serial").ToString))
                    Dim bytMessage() As Byte = {&HE, 0, &H15, &H40, 2, 0, 0, 0, 0, 0, 0, 0, 0, 0, &H42, &HA}
                    .AddRange(bytMessage)
                    .AddRange(fnCRC_EWS(glistMessage))
                    .Insert(0, &H21)
                    .Add(10)
                End With

                glistInData.Clear()
                subSendCommand(22, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)

                With glistMessageForClient
                    .Clear()
                    .Add(254)
                    .Add(&H74)
                    .AddRange(BitConverter.GetBytes(CInt(rowR("RedBr"))))
                    If glistInData.Count = 21 Then
                        .Add(21)
                    Else
                        .Add(0)
                    End If

                End With

                subSendEventToClient(intClient)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pushes a user record, then the user's fingerprint templates and, for reader types 2 and 3, a
    ''' key code or a removal frame. Returns False when the portal is disconnected or any reply does
    ''' not match what each step expects. Templates are sent only when the user has access at this
    ''' reader.
    ''' </summary>
    Private Function fnAddUserToReader(ByRef rowUser As DataRow, ByRef rowReader As DataRow) As Boolean
        'On Error Resume Next

        Dim rowT As DataRow, rowAL As DataRow, intIntervals() As Integer, intType As Integer, k As Integer, bytAccess As Byte

        fnAddUserToReader = True

        rowT = gdtControlers.Rows.Find(CInt(rowReader("Controller")))

        If Not IsNothing(rowT) Then
            gintPortal = rowT("Portal")

            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            If gintPortalConfig >= 0 Then
                If glistPortals(gintPortalConfig).Connected Then

                    bytAccess = 0
                    ' Access requires a Stop date later than 24 hours ago, so a user whose Stop
                    ' passed within the last day still counts as active.
                    If CDate(rowUser("Stop")) > Now.AddDays(-1) Then
                        rowAL = gdtAL.Rows.Find(CInt(rowUser("AccessLevel")))
                        ' Access level 2 never gets access, level 1 gets it at every reader, and
                        ' other levels consult their Tabela list.
                        If Not IsNothing(rowAL) And CInt(rowUser("AccessLevel")) <> 2 Then
                            If CInt(rowUser("AccessLevel")) = 1 Then
                                bytAccess = 1
                            Else
                                If rowAL("Tabela").ToString.Length > 0 Then
                                    '1,0,2,0,3,0,
                                    intIntervals = Array.ConvertAll(Split(rowAL("Tabela").ToString, ","), New Converter(Of String, Integer)(AddressOf ConvertStringToInt))
                                    ' Only even positions are compared with RedBr. Using the
                                    ' sample "1,0,2,0,3,0," with RedBr 2, position 2 holds 2, so
                                    ' access is granted.
                                    For intAddUserToReaderY = 0 To intIntervals.Count - 1 Step 2
                                        If intIntervals(intAddUserToReaderY) = CInt(rowReader("RedBr")) Then
                                            bytAccess = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If

                    intType = rowReader("Type")

                    With glistMessage
                        .Clear()
                        glistInData.Clear()
                        .AddRange(fnCalAddress(rowReader("Serial").ToString))

                        ' The user record is sent even when bytAccess is 0, so the reader always
                        ' learns the ID; only templates depend on access.
                        If fnIsBiometryDigitalPersona(intType) Then
                            .Add(5)
                            .Add(0)
                            .Add(27)
                            .AddRange(BitConverter.GetBytes(CUInt(rowUser("ID"))))
                            .AddRange(fnCRC_EWS(glistMessage))
                            .Insert(0, &H21)
                            .Add(10)

                            'send waiting response from Reader to come; after response start send template by template
                            glistInData.Clear()
                            subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 2000)
                            ' The DigitalPersona path demands a single-byte 255 reply; anything
                            ' else stops the whole upload with False.
                            If Not (glistInData.Count = 1 AndAlso glistInData(0) = 255) Then
                                fnAddUserToReader = False
                                Exit Function
                            End If
                        Else
                            .AddRange(Wq)
                            .AddRange(BitConverter.GetBytes(CUInt(rowUser("ID"))))
                            .AddRange(R)
                            ' The byte-sum runs over list positions 6 to 11 as they stand before
                            ' &H21 is inserted, kept mod 256; for example, bytes summing to 700
                            ' give 700 mod 256 = 188.
                            intAddUserToReaderY = 0
                            For intAddUserToReaderX = 6 To 11
                                intAddUserToReaderY += glistMessage(intAddUserToReaderX)
                            Next
                            .Add(intAddUserToReaderY Mod 256)
                            .Add(10)
                            .AddRange(fnCRC_EWS(glistMessage))
                            .Insert(0, &H21)
                            .Add(10)

                            'send waiting response from Reader to come; after response start send template by template
                            glistInData.Clear()
                            subSendCommand(20, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 2000)
                            If glistInData.Count <> 21 Then
                                fnAddUserToReader = False
                                Exit Function
                            End If
                        End If

                        ' Up to ten finger slots are tried, pairing the quality column Qk with the
                        ' template column Fk for k from 0 to 9.
                        If bytAccess = 1 Then
                            For k = 0 To 9
                                intAddUserToReaderY = rowUser("Q" + k.ToString)
                                ' Slots with zero quality, a null template, or a template not
                                ' exactly 384 bytes long are skipped without failing the upload.
                                If intAddUserToReaderY > 0 And Not IsDBNull(rowUser("F" + k.ToString)) Then
                                    If CType(rowUser("F" + k.ToString), Byte()).Count = 384 Then
                                        .Clear()
                                        glistInData.Clear()
                                        If fnIsBiometryDigitalPersona(intType) Then
                                            ' A DigitalPersona template is sent only at quality
                                            ' &HC9 (201), the same value fnGet_Template_By_Swipe
                                            ' accepts. Other qualities are silently skipped.
                                            If intAddUserToReaderY = &HC9 Then
                                                .AddRange(fnCalAddress(rowReader("Serial").ToString))
                                                .Add(&H85)
                                                .Add(1)
                                                .Add(&H1A)
                                                .AddRange(BitConverter.GetBytes(CUInt(rowUser("ID"))))
                                                .AddRange(CType(rowUser("F" + k.ToString), Byte()))
                                                .AddRange(fnCRC_EWS(glistMessage))
                                                .Insert(0, &H21)
                                                .Add(10)

                                                glistInData.Clear()
                                                subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 2000)
                                                ' Each DigitalPersona template must be answered by
                                                ' exactly one byte equal to 255.
                                                If glistInData.Count <> 1 Then
                                                    fnAddUserToReader = False
                                                    Exit Function
                                                Else
                                                    Select Case glistInData(0)
                                                        Case 255
                                                            'ok

                                                        Case Else
                                                            fnAddUserToReader = False
                                                            Exit Function
                                                    End Select
                                                End If
                                            End If
                                        Else
                                            ' Other readers take templates with quality below &H65
                                            ' (101), matching the swipe check in
                                            ' fnGet_Template_By_Swipe.
                                            If intAddUserToReaderY < &H65 Then
                                                .AddRange(fnCalAddress(rowReader("Serial").ToString))
                                                .AddRange(Ws)
                                                .AddRange(BitConverter.GetBytes(CUInt(rowUser("ID"))))
                                                .AddRange(Wy)

                                                ' The sum starts at 313 and adds positions 8 to 11
                                                ' as they stand before &H21 is inserted, kept mod
                                                ' 256; for example, 313 + 10 = 323 gives 67.
                                                intAddUserToReaderX = 313
                                                For intAddUserToReaderZ = 8 To 11
                                                    intAddUserToReaderX += glistMessage(intAddUserToReaderZ)
                                                Next
                                                .Add(intAddUserToReaderX Mod 256)
                                                .Add(10)
                                                .AddRange(CType(rowUser("F" + k.ToString), Byte()))
                                                .Add(10)
                                                .AddRange(fnCRC_EWS(glistMessage))
                                                .Insert(0, &H21)
                                                .Add(10)

                                                glistInData.Clear()
                                                subSendCommand(20, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 2000)
                                                If glistInData.Count <> 21 Then
                                                    fnAddUserToReader = False
                                                    Exit Function
                                                Else
                                                    ' A 21-byte reply with 104 at position 16 is the one
                                                    ' answer treated as a rejected template.
                                                    Select Case glistInData(16)
                                                        Case 104
                                                            fnAddUserToReader = False
                                                            Exit Function
                                                        Case Else
                                                    End Select
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        ' Only reader types 2 and 3 get this final step; other types finish after
                        ' the templates.
                        Select Case intType
                            Case 2, 3
                                If bytAccess = 1 Then
                                    'send associate code to reader
                                    'it must be != 0, 
                                    'so if you want to change the user code from reader 1 -> 2, do not remove it from reader 1 => needs associate code='2' for the same user from reader 2
                                    intAddUserToReaderZ = rowUser("Key_Code")
                                    ' A Key_Code of zero or less sends nothing and leaves the
                                    ' result True.
                                    If intAddUserToReaderZ > 0 Then
                                        Q = Format(intAddUserToReaderZ, "00000000")
                                        .Clear()
                                        glistInData.Clear()
                                        .AddRange(fnCalAddress(rowReader("Serial").ToString))
                                        .Add(13)
                                        .Add(0)
                                        .Add(&H46)
                                        ' Format pads to eight digits and each digit goes out as
                                        ' its numeric value, not its character code; for example,
                                        ' 1234 becomes bytes 0,0,0,0,1,2,3,4.
                                        For intAddUserToReaderY = 1 To 8
                                            .Add(CByte(Mid(Q, intAddUserToReaderY, 1)))
                                        Next
                                        .AddRange(BitConverter.GetBytes(CUInt(rowUser("ID"))))
                                        .AddRange(fnCRC_EWS(glistMessage))
                                        .Insert(0, &H21)
                                        .Add(10)
                                        subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 2000)
                                        If Not (glistInData.Count = 1 AndAlso glistInData(0) = &HFF) Then
                                            fnAddUserToReader = False
                                            Exit Function
                                        End If
                                    End If
                                Else
                                    ' Without access, this frame with the user ID is sent instead
                                    ' of a key code.
                                    .Clear()
                                    glistInData.Clear()
                                    .AddRange(fnCalAddress(rowReader("Serial").ToString))
                                    .Add(5)
                                    .Add(0)
                                    .Add(76)
                                    .AddRange(BitConverter.GetBytes(CUInt(rowUser("ID"))))
                                    .AddRange(fnCRC_EWS(glistMessage))
                                    .Insert(0, &H21)
                                    .Add(10)

                                    subSendCommand(5, False, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 2000)
                                    ' Here any single reply byte is accepted; only a missing reply
                                    ' or one of another length fails.
                                    If glistInData.Count <> 1 Then
                                        fnAddUserToReader = False
                                        Exit Function
                                    End If
                                End If
                        End Select
                    End With
                Else
                    fnAddUserToReader = False
                    Exit Function
                End If
            End If
        End If
    End Function


End Class
