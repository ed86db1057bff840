' Polls EWS controllers through their portal for clock and I/O status, maps the reply bits into
' the door, fire-input and fire-output tables, and pushes fixed-layout status frames to connected
' clients. Controller commands are assembled in the shared glistMessage buffer as address bytes, a
' header, a command and a CRC, with a leading 33 and a trailing 10. They are sent with
' subSendCommand, whose reply lands in the shared glistInData list. Each send first sets
' gintPortal and then looks up gintPortalConfig, so these globals and both buffers are overwritten
' by every call, and one send must finish before the next starts. Fire handling compares a site's
' FireState with a controller's, then broadcasts raise or reset requests to the global-fire
' controllers on that site.
Partial Public Class frmKomunikacija
    Inherits Form

    ''' <summary>
    ''' Maps an event code to a sector value by range. For example, 84 falls in the 139 To 143, 84
    ''' case and yields 64, while 149 or 183 match no case and yield 0. None of the ranges overlap,
    ''' so the order of the cases does not change any result.
    ''' </summary>
    Public Function fnGetEventDevice(ByVal eventX As Integer) As Integer
        ' Find module for EventCode
        Select Case eventX
            Case 3 To 5
                Return 16
            Case 30
                Return 64
            Case 40 To 50, 82, 83
                Return 144
            Case 51 To 65
                Return 16
            Case 128 To 133
                Return 8
            Case 134 To 135          ' dvije tipke 
                Return 32
            Case 136 To 138
                Return 8
            Case 139 To 143, 84      ' upiti, Accsess Grant
                Return 64
            Case 144 To 148
                Return 4
            Case 150 To 154
                Return 8
            Case 155 To 158                   ' Interni događaji
                Return 4
            Case 175 To 181
                Return 4
            Case 182
                Return 16
            Case 184 To 185 ' EWS Database, EWS Time NTP
                Return 4
            Case 210                     ' Access denied
                Return 4
            Case 159, 160, 80, 81
                Return 4
            Case Else
                Return 0                        ' Ovdje su događaji koji ne idu ni u jedan sektor 
        End Select

    End Function

    ''' <summary>
    ''' Reads the controller clock, then its I/O status, and writes the results into rowC and the
    ''' door, FI and FO tables. It returns False only when the time reply has fewer than 12 bytes or
    ''' an exception is thrown. Every other path ends by setting Conected to 0 and returning True,
    ''' including an unknown portal or a status reply of 31 bytes or fewer.
    ''' </summary>
    Private Function fnGetEWS_Status(ByRef rowC As DataRow) As Boolean
        Try
            gintPortal = rowC("Portal")
            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
            ' A negative index means no portal entry matched; nothing is sent, and the method
            ' falls through to the Conected update and returns True.
            If gintPortalConfig >= 0 Then           'Ovo treba sa portala naći u konfig

                ' Gathering Date and Time 
                glistMessage.Clear()
                ' The frame is the address bytes, 1, 0, command &H5A, then the CRC from fnCRC_EWS
                ' over everything so far. The 33 is inserted at the front and the 10 appended only
                ' after the CRC is computed, so neither is covered by it.
                glistMessage.AddRange(CType(rowC("arrAdresa"), Byte()))
                glistMessage.Add(&H1)
                glistMessage.Add(&H0)
                glistMessage.Add(&H5A)        ' Time...
                glistMessage.AddRange(fnCRC_EWS(glistMessage))
                glistMessage.Insert(0, 33)
                glistMessage.Add(10)
                ' glistInData is cleared so that the count check below measures only this reply.
                glistInData.Clear()
                subSendCommand(&H10, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                ' Bytes 6 to 11 are read next, so a reply of 11 bytes or fewer is rejected before
                ' any indexing.
                If glistInData.Count < 12 Then
                    Return False
                End If
                ' Trebalo bi izvući godinu mjesec, dan i vrijeme
                Dim dtOnLineTime As DateTime
                ' Byte 6 is the day, 7 the month, 8 the year minus 2000, then hour, minute and
                ' second. An out-of-range value, such as a month byte of 0, makes the DateTime
                ' constructor throw ArgumentOutOfRangeException, which the catch logs before
                ' returning False.
                dtOnLineTime = New DateTime(glistInData(8) + 2000, glistInData(7), glistInData(6), glistInData(9), glistInData(10), glistInData(11), 0)    ' Mjesec i dan
                rowC("OnlineTime") = dtOnLineTime
                ' Gathering status of inputs... 
                glistMessage.Clear()
                glistMessage.AddRange(CType(rowC("arrAdresa"), Byte()))
                glistMessage.Add(&H1)
                glistMessage.Add(&H0)
                ' The status request uses the same frame layout as the time request, with command
                ' &H18.
                glistMessage.Add(&H18)        ' 18 hex --- 24 decimalno
                glistMessage.AddRange(fnCRC_EWS(glistMessage))
                glistMessage.Insert(0, 33)
                glistMessage.Add(10)

                glistInData.Clear()
                subSendCommand(&H21, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                ' StatusUpdated is set as soon as the status request has been sent, before the
                ' reply length is checked.
                rowC("StatusUpdated") = True

                ' Update Database 
                Dim uslov As String
                ' This is filter text for DataTable.Select; the door number is appended inside the
                ' loop.
                uslov = "Controller = " & rowC("RedBr").ToString & " And Door = "
                Dim intbitOfStatus As Integer
                Dim rowDoor As DataRow        ' Obična nije objekat
                ' Reply indexes up to 26 are read below, and only a reply longer than 31 bytes is
                ' decoded. A shorter reply leaves all tables unchanged and skips the fire check
                ' and the client broadcast.
                If glistInData.Count > 31 Then
                    For i = 1 To 2
                        ' Door 1 uses bit 0 (mask 1) and door 2 uses bit 1 (mask 2); the Double
                        ' from ^ is converted to Integer.
                        intbitOfStatus = (2 ^ (i - 1))
                        rowDoor = gdtDoors.Select(uslov & i.ToString).FirstOrDefault
                        If Not rowDoor Is Nothing Then
                            ' Byte 6 gives open or closed. The alarm bits are tested in priority
                            ' order: byte 7 forced open, then byte 8, then byte 9. If none of
                            ' these bits is set, Alarm keeps its previous value.
                            rowDoor("DoorStatus") = If((glistInData(6) And intbitOfStatus) = 0, DoorStatus.Closed, DoorStatus.Open)
                            If (glistInData(7) And intbitOfStatus) > 0 Then
                                rowDoor("Alarm") = DoorAlarm.ForcedOpen
                            ElseIf (glistInData(8) And intbitOfStatus) > 0 Then
                                rowDoor("Alarm") = DoorAlarm.LeftOpen_Alarm1
                            ElseIf (glistInData(9) And intbitOfStatus) > 0 Then
                                rowDoor("Alarm") = DoorAlarm.OpenTooLong_Alarm2
                            End If
                            rowDoor("LockStatus") = If((glistInData(10) And intbitOfStatus) = 0, LockStatus.Locked, LockStatus.Unlocked)
                            ' Blocked overrides the byte 10 result when the door's bit is set in
                            ' byte 11 and clear in byte 26. For door 2 (mask 2) with byte 11 = 2
                            ' and byte 26 = 0, Not 2 has bit 1 clear, Or 0 keeps it clear, and And
                            ' 2 gives 0, so LockStatus becomes Blocked.
                            If ((Not glistInData(11) Or glistInData(26)) And intbitOfStatus) = 0 Then
                                rowDoor("LockStatus") = LockStatus.Blocked
                            End If
                        End If
                    Next
                    Dim rowFI As DataRow
                    For i = 1 To 2
                        intbitOfStatus = (2 ^ (i - 1))
                        uslov = "Controller = " & rowC("RedBr").ToString & " And FI = "
                        rowFI = gdtFI.Select(uslov & i.ToString).FirstOrDefault
                        If Not rowFI Is Nothing Then
                            ' Inputs flagged as fire inputs take their bit from byte 16; all other
                            ' inputs take it from byte 15.
                            If rowFI("Fire") Then
                                rowFI("Status") = If((glistInData(16) And intbitOfStatus) = 0, InputState.FireOFF, InputState.FireON)
                            Else
                                rowFI("Status") = If((glistInData(15) And intbitOfStatus) = 0, InputState.InputOFF, InputState.InputON)
                            End If
                        End If
                    Next

                    Dim rowFO As DataRow
                    For i = 1 To 2
                        intbitOfStatus = (2 ^ (i - 1))
                        uslov = "Controller = " & rowC("RedBr").ToString & " And FO = " & i.ToString
                        rowFO = gdtFO.Select(uslov).FirstOrDefault
                        If Not rowFO Is Nothing Then
                            ' Byte 13 gives on or off, and a set bit in byte 14 overrides that
                            ' with Disabled.
                            rowFO("Status") = If((glistInData(13) And intbitOfStatus) = 0, OutputState.OutputOFF, OutputState.OutputON)
                            If (glistInData(14) And intbitOfStatus) > 0 Then
                                rowFO("Status") = OutputState.Disabled
                            End If
                        End If
                    Next
                    subStatesChanged()
                    ' Byte 16 is stored whole as the controller's FireState. The next call
                    ' compares it with the site's state, so this assignment must come before that
                    ' call.
                    rowC("FireState") = CByte(glistInData(16))
                    subCheckFireStatusOfEWS_WhenIsOnlineAgain(rowC)             ' rowC --- controler
                    subSendEWS_StatusToClients(rowC)
                End If
            End If
        Catch ex As Exception
            ' The exception is logged under the method name and turned into False; the Conected
            ' update below is not reached.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False    'Ako je do tamo stiglo i greška ne updejtuje status.. vrati se na isključeno 
        End Try
        rowC("Conected") = 0           ' isključenje 
        Return True
    End Function

    ''' <summary>
    ''' Reconciles the site's FireState with this controller's freshly read FireState; nothing
    ''' happens when the site row is missing or its GlobalFire is off. For a site at 0, 1 or 2, a
    ''' controller at 255 raises 254 on the site. It skips this controller only if
    ''' fnSiteHaveSingleFireInput is True. A controller at 253 or 254 resets the site, using the
    ''' site's own state as the request.
    ''' </summary>
    Private Sub subCheckFireStatusOfEWS_WhenIsOnlineAgain(rowC As DataRow)
        Try
            Dim rowSite As DataRow
            rowSite = gdtSites.Rows.Find(CInt(rowC("Site")))
            If rowSite Is Nothing Then Exit Sub 'SITE NOT FOUND
            If Not CBool(rowSite("GlobalFire")) Then Exit Sub
            Dim SiteFireStatus As Byte
            SiteFireStatus = rowSite("FireState")
            Dim ControllerFireStatus As Byte
            ControllerFireStatus = rowC("FireState")
            Select Case SiteFireStatus
                Case 0, 1, 2
                    Select Case ControllerFireStatus
                        Case 253, 254
                            subResetGlobalFire(rowSite("RedBr"), SiteFireStatus)
                        Case 255
                            ' First() throws when gdtSistem has no ShowFireReport row; the
                            ' exception is logged and the remaining steps are skipped.
                            If CBool(gdtSistem.Select("Parameter = 'ShowFireReport'").First()("Value1")) Then
                                subFireReportPrint(rowSite)
                            End If
                            If (fnSiteHaveSingleFireInput(rowSite("RedBr"))) Then
                                subRiseGlobalFire(rowSite("RedBr"), 254, rowC("RedBr"))
                                rowSite("FireState") = Site_FireState.FireONByInput
                            Else
                                subRiseGlobalFire(rowSite("RedBr"), 254, 0)
                                rowSite("FireState") = Site_FireState.FireONBySystem
                            End If
                    End Select
                ' For a site at 253 or 254, a controller reporting 0 to 2 gets that same site
                ' value broadcast again.
                Case 253
                    Select Case ControllerFireStatus
                        Case 0, 1, 2
                            subRiseGlobalFire(rowSite("RedBr"), 253, 0)
                    End Select
                Case 254
                    Select Case ControllerFireStatus
                        Case 0, 1, 2
                            subRiseGlobalFire(rowSite("RedBr"), 254, 0)
                    End Select
                ' For a site at 255, a controller at 0 triggers a reset with request 1, but only
                ' when the site has a single fire-input controller. A controller at 1 or 2 gets
                ' 255 broadcast again.
                Case 255
                    Select Case ControllerFireStatus
                        Case 0
                            If fnSiteHaveSingleFireInput(rowSite("RedBr")) Then
                                subResetGlobalFire(rowSite("RedBr"), 1)
                            End If
                        Case 1, 2
                            subRiseGlobalFire(rowSite("RedBr"), SiteFireStatus, 0)
                    End Select
            End Select
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Builds one client frame from this controller's doors, fire inputs and fire outputs plus
    ''' every GAPB row, then hands the shared glistMessageForClient to subSendEventToAllClients.
    ''' Integers are written with BitConverter.GetBytes as four bytes each, in the platform's byte
    ''' order (little-endian on x86 and x64).
    ''' </summary>
    Private Sub subSendEWS_StatusToClients(rowC As DataRow)             '

        Try
            glistMessageForClient.Clear()
            glistMessageForClient.Add(1)
            glistMessageForClient.Add(34)
            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(1))) ' branja... (asocira na -1)
            glistMessageForClient.AddRange(BitConverter.GetBytes(CType(rowC("Portal"), Integer)))
            glistMessageForClient.Add(32)
            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(1)))  ' Vrsta sektora, 1 - Door, 2 - FI, 3 FO...
            glistMessageForClient.AddRange(BitConverter.GetBytes(CType(rowC("RedBr"), Integer)))
            glistMessageForClient.Add(30)
            ' The 2 written before each of the door, FI and FO groups is a fixed value and does
            ' not come from the number of rows selected, unlike the GAPB count below.
            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(2)))             ' Broj vrata...         vrsta sektora...
            Dim rows() As DataRow
            rows = gdtDoors.Select("Controller = " & rowC("RedBr").ToString)
            Dim row As DataRow
            For i = 0 To rows.Length - 1
                row = rows(i)
                ' Each door record is 7 bytes: an Int32 RedBr, then DoorStatus, LockStatus and
                ' Alarm as single bytes. CType to Byte throws OverflowException for any value
                ' above 255, which abandons the whole frame through the catch.
                glistMessageForClient.AddRange(BitConverter.GetBytes(CType(row("RedBr"), Integer)))
                glistMessageForClient.Add(CType(row("DoorStatus"), Byte))
                glistMessageForClient.Add(CType(row("LockStatus"), Byte))
                glistMessageForClient.Add(CType(row("Alarm"), Byte))
            Next
            'FireInput 
            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(2)))    'Strukturu vadimo sa statusima
            Dim rowsx() As DataRow
            rowsx = gdtFI.Select("Controller = " & rowC("RedBr").ToString)
            Dim rowx As DataRow
            For i = 0 To rowsx.Length - 1
                rowx = rowsx(i)
                ' Each FI and FO record is 5 bytes: an Int32 RedBr and one status byte.
                glistMessageForClient.AddRange(BitConverter.GetBytes(CType(rowx("RedBr"), Integer)))
                glistMessageForClient.Add(CType(rowx("Status"), Byte))
            Next
            'Fire Output 
            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(2)))   'Strukturu vadimo sa statusima
            Dim rowFO() As DataRow
            rowFO = gdtFO.Select("Controller = " & rowC("RedBr").ToString)
            Dim rowSingleFo As DataRow
            For i = 0 To rowFO.Length - 1
                rowSingleFo = rowFO(i)
                glistMessageForClient.AddRange(BitConverter.GetBytes(CType(rowSingleFo("RedBr"), Integer)))
                glistMessageForClient.Add(CType(rowSingleFo("Status"), Byte))
            Next
            Dim brGAPB As Integer
            ' GAPB rows are not filtered by controller; all of them are appended, preceded by
            ' their real count. For example, 3 rows add 4 + 3 × 5 = 19 bytes.
            brGAPB = gdtGAPB.Rows.Count
            glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(brGAPB)))             ' Broj GAPB
            For Each rowGAPB As DataRow In gdtGAPB.Rows
                glistMessageForClient.AddRange(BitConverter.GetBytes(CInt(rowGAPB("RedBr"))))  ' 4 bajta
                glistMessageForClient.Add(CType(rowGAPB("Active"), Byte))
            Next
            subSendEventToAllClients()
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Sends a 7-byte client frame: 2, 135, the controller number as four BitConverter bytes, then
    ''' the flags byte. It overwrites glistMessageForClient, so it must not run while another frame
    ''' is being built.
    ''' </summary>
    Private Sub subSendCounterEvent(intControllerRedBr As Integer, CounterFlags As Byte)             '
        Try
            glistMessageForClient.Clear()
            glistMessageForClient.Add(2)
            glistMessageForClient.Add(135)
            glistMessageForClient.AddRange(BitConverter.GetBytes(intControllerRedBr))
            glistMessageForClient.Add(CounterFlags)
            subSendEventToAllClients()
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Handles a fire warning from one controller. Bit 0 of intWarningValue set means the warning
    ''' starts and clear means it ends, so 3 is a start and 2 is an end. A site without GlobalFire
    ''' only gets an optional fire report on start. A GlobalFire site acts on a start only from
    ''' states 0, 1, 2 or 128, by broadcasting 176. It acts on an end only from state 255 with a
    ''' single fire-input controller, by broadcasting reset 177.
    ''' </summary>
    Private Sub subHandleUrgentFireWarning(ByVal intControllerRedBr As Integer, ByVal intWarningValue As Integer)
        Try

            Dim rowController As DataRow
            rowController = gdtControlers.Rows.Find(intControllerRedBr)
            If IsNothing(rowController) Then Exit Sub
            Dim WarningIsStart As Boolean
            WarningIsStart = ((intWarningValue And 1) = 1)

            Dim rowSite As DataRow
            rowSite = gdtSites.Rows.Find(CInt(rowController("Site")))
            If IsNothing(rowSite) Then Exit Sub
            If Not CBool(rowSite("GlobalFire")) Then                'Nevažna epizoda ako site nema 
                If WarningIsStart And CBool(gdtSistem.Select("Parameter = 'ShowFireReport'").First()("Value1")) Then
                    subFireReportPrint(rowSite)
                End If
                Exit Sub         'GlobalFire = False / Ili printaj rerpot  - Za slanje...  
            End If

            Dim SiteFireStatus As Byte
            SiteFireStatus = rowSite("FireState")

            If WarningIsStart Then
                Select Case SiteFireStatus
                    Case 0, 1, 2, 128            'Nije bilo požara ili je bila greška... 128 - nije bio postavljen
                        If CBool(gdtSistem.Select("Parameter = 'ShowFireReport'").First()("Value1")) Then
                            subFireReportPrint(rowSite)
                        End If
                        ' With a single fire-input controller on the site, the warning controller
                        ' is skipped in the broadcast; otherwise 0 is passed as the skip value.
                        If (fnSiteHaveSingleFireInput(rowSite("RedBr"))) Then
                            rowSite("FireState") = Site_FireState.FireONByInput
                            subRiseGlobalFire(rowSite("RedBr"), 176, intControllerRedBr)
                        Else
                            rowSite("FireState") = Site_FireState.FireONBySystem
                            subRiseGlobalFire(rowSite("RedBr"), 176, 0)
                        End If
                End Select
            Else
                Select Case SiteFireStatus
                    Case 255               'Bio je požar
                        If (fnSiteHaveSingleFireInput(rowSite("RedBr"))) Then
                            rowSite("FireState") = Site_FireState.FireOFFByInput
                            subResetGlobalFire(rowSite("RedBr"), 177)
                        End If
                End Select
            End If
            ' This runs after both start and end handling, even when no Select Case branch
            ' matched; the early Exit Sub paths and exceptions skip it.
            subSendSitesFireStatusToClients()     'Bilo uključivanje, bilo isključivanje... Možda je u jednom situ više. 
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Counts controllers on the site that own at least one FI row with Fire = True, and returns
    ''' False as soon as a second one is found. Zero or one such controller returns True. For
    ''' example, controllers 1 and 2 where only 2 has a fire input give True. An exception returns
    ''' False.
    ''' </summary>
    Private Function fnSiteHaveSingleFireInput(SiteRedBr As Integer) As Boolean
        Try
            Dim brFI_InController As Integer = 0
            Dim rowsC() As DataRow
            rowsC = gdtControlers.Select("Site = " & SiteRedBr.ToString)
            For Each rowC As DataRow In rowsC
                Dim brFI_InSingleController As Integer
                brFI_InSingleController = gdtFI.Select("Controller = " & CInt(rowC("RedBr")).ToString & " AND Fire = True").Count
                If (brFI_InSingleController > 0) Then
                    brFI_InController = brFI_InController + 1
                    If brFI_InController > 1 Then Return False
                End If
            Next
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False                        ' ovo je kritično... Ne bi smjelo nikad da se desi.
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends Aux output command 63 with byteFireRequest to each controller on the site whose
    ''' GlobalFire is True, except SkipControler, with up to three attempts per controller. A reply
    ''' of exactly one byte ends the retries for that controller; any other count, including none,
    ''' leads to the next attempt. An exception stops the loop over the remaining controllers.
    ''' </summary>
    Private Sub subRiseGlobalFire(intSiteRedBr As Integer, byteFireRequest As Byte, SkipControler As Integer)
        Try
            'Ovo kreneeeee... 
            Dim rows() As DataRow
            ' SkipControler is compared with RedBr in the filter text, so passing 0 skips no
            ' controller unless one has RedBr 0.
            rows = gdtControlers.Select("Site = " & intSiteRedBr.ToString & " And GlobalFire = True AND RedBr <> " & SkipControler.ToString)
            For Each rowC As DataRow In rows
                For i = 0 To 2
                    gintPortal = rowC("Portal")
                    ' When the portal is not found, nothing is sent, so all three iterations pass
                    ' without a frame.
                    gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If gintPortalConfig >= 0 Then
                        glistMessage.Clear()
                        glistMessage.AddRange(CType(rowC("arrAdresa"), Byte()))
                        glistMessage.Add(2)              'Global Alarm command 
                        glistMessage.Add(0)
                        glistMessage.Add(&H3F)        ' 3f hex --- 63 decimalno -Ovo je navodno removed ali funckionira ... Set Aux output comand... 
                        glistMessage.Add(byteFireRequest)
                        glistMessage.AddRange(fnCRC_EWS(glistMessage))
                        glistMessage.Insert(0, 33)
                        glistMessage.Add(10)
                        glistInData.Clear()
                        subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                        If glistInData.Count = 1 Then    'Može samo da je prazan prostor... .
                            Exit For
                        End If
                    End If
                Next

            Next

        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same frame and retry rule as subRiseGlobalFire, but every global-fire controller on
    ''' the site is included.
    ''' </summary>
    Private Sub subResetGlobalFire(intSiteRedBr As Integer, byteFireRequest As Byte)
        Try
            Dim rows() As DataRow
            rows = gdtControlers.Select("Site = " & intSiteRedBr.ToString & " And GlobalFire = True")    'Skipovat neću 

            For Each rowC As DataRow In rows            'Postavi na 1... Za sada... u budućnosti se odreagovati na tu poruku... za brojmatičare
                'Doveo sam u stanje da posalje alarm... MOra setovat i ostale output
                For i = 0 To 2
                    gintPortal = rowC("Portal")
                    gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If gintPortalConfig >= 0 Then
                        glistMessage.Clear()
                        glistMessage.AddRange(CType(rowC("arrAdresa"), Byte()))
                        glistMessage.Add(2)              'Global Alarm command 
                        glistMessage.Add(0)
                        glistMessage.Add(63)        ' 63 dec ... Set Aux output comand... 
                        glistMessage.Add(byteFireRequest)
                        glistMessage.AddRange(fnCRC_EWS(glistMessage))
                        glistMessage.Insert(0, 33)
                        glistMessage.Add(10)
                        glistInData.Clear()
                        subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime)
                        If glistInData.Count = 1 Then    'Može samo da je prazan prostor... .
                            Exit For
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Activates GA power boost (command 76 with argument 255) on each controller in the GAPB
    ''' group. Each controller gets up to three attempts, with 2000 added to the portal's
    ''' ResponseTime as the wait. The result is True for an empty group, or when every controller
    ''' gives a one-byte reply within its three attempts. Controllers whose portal is not found do
    ''' not change the result.
    ''' </summary>
    Public Function fnStartGAPB(GAPBGroup As Integer) As Boolean
        Dim boolContollerError As Boolean
        boolContollerError = True           ' za slučaj "ako nije nađen nijedan kontroler u toj grupi sve je OK"
        Try
            Dim rows() As DataRow

            rows = gdtControlers.Select("GAPB = " & GAPBGroup.ToString)

            For Each rowC As DataRow In rows
                For i = 0 To 2
                    gintPortal = rowC("Portal")
                    gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If gintPortalConfig >= 0 Then
                        glistMessage.Clear()
                        glistMessage.AddRange(CType(rowC("arrAdresa"), Byte()))
                        glistMessage.Add(2)              'Global Alarm command 
                        glistMessage.Add(0)
                        glistMessage.Add(76)        ' Command Activate GA Power Boost
                        glistMessage.Add(255)        ' komandovanje samo sa FF  
                        glistMessage.AddRange(fnCRC_EWS(glistMessage))
                        glistMessage.Insert(0, 33)
                        glistMessage.Add(10)
                        glistInData.Clear()
                        subSendCommand(5, True, glistPortals(gintPortalConfig), glistPortals(gintPortalConfig).ResponseTime + 2000)
                        If glistInData.Count = 1 Then    'Može samo da je prazan prostor... .
                            Exit For
                        Else
                            ' Only a third failed attempt sets the result to False, and once False
                            ' it stays False while the remaining controllers are still tried. For
                            ' example, with two controllers where the first answers on attempt 2
                            ' and the second never does, the result is False.
                            If i = 2 Then boolContollerError = False
                        End If
                    End If
                Next
            Next
            Return boolContollerError
        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
            Return False
        End Try
    End Function

End Class
