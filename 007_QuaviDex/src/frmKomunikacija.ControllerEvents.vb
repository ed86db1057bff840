' Decodes one event record from an access controller, held in glistInData, into the form's shared
' result fields, and brings the cached user, door, input and output rows up to date with it. The
' date bytes are checked first, then the event code picks which lookups in gdtUsers, gdtReaders,
' gdtDoors, gdtFI and gdtFO run, always scoped to the controller in rowConNowLoop. Live state only
' changes for events newer than that controller's OnlineTime, so older records are logged without
' altering current status. The controller is acknowledged, clients are sent a fixed-layout message
' and matching scenarios are run only after fnWriteEvent succeeds. rowConNowLoop, gstPortalNow and
' glistInData are read throughout and must describe the current controller and portal before the
' call.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmKomunikacija
    Inherits Form

#Region "properties"
#End Region 'properties

#Region "Functions"

    'function for decoding received data
    Private Function fnObrabotiPodatoci() As Integer
        ' Any exception not caught by the two inner blocks is logged and the function returns 0
        ' instead of the event code.
        Try
            ' Byte 6 is the event code, and at 0 nothing below runs. Bytes 7 to 12 are day, month,
            ' year since 2000, hour, minute and second. Any part out of range replaces the time
            ' with the local clock and the code with 244, so the record is still written, but
            ' under that code.
            If glistInData.Item(6) > 0 Then

                'vo slucaj da podatocite nisyu validni
                If glistInData.Item(9) > 99 Then
                    dateVremeO = Now()
                    ' Code 244 is handled below as a reader-only event, so a record with a bad
                    ' date reports the raw byte 13 as its reader number.
                    glistInData.Item(6) = 244
                ElseIf glistInData.Item(8) > 12 Or glistInData.Item(8) < 1 Then
                    dateVremeO = Now()
                    glistInData.Item(6) = 244
                ElseIf glistInData.Item(7) > DateTime.DaysInMonth(glistInData.Item(9) + 2000, glistInData.Item(8)) Or glistInData.Item(7) < 1 Then
                    dateVremeO = Now()
                    glistInData.Item(6) = 244
                ElseIf glistInData.Item(10) > 23 Or glistInData.Item(11) > 59 Or glistInData.Item(12) > 59 Then
                    dateVremeO = Now()
                    glistInData.Item(6) = 244
                Else
                    ' The day is checked above against the length of its month, so the values
                    ' that reach this constructor form a valid date.
                    dateVremeO = New DateTime(glistInData.Item(9) + 2000, glistInData.Item(8), glistInData.Item(7), glistInData.Item(10), glistInData.Item(11), glistInData.Item(12), 0)
                End If

                'rezultati koj gi vrakja funkcijata
                intControllerO = 0
                ' These outputs are form-level fields that feed fnWriteEvent and the client
                ' message. Each is reset per record so that values from the previous event don't
                ' leak into an event type that leaves them unset.
                intUserO = 0
                intEventO = glistInData.Item(6)
                intDoorO = 0
                uintIDO = 0
                intReaderO = 0
                intFIO = 0
                intFOO = 0
                ' Only the GAPB check in the 45 to 50 branch sets this flag, and it is cleared
                ' here for every record.
                blnGAPBNeedsUserLocationUpdate = False

                strUserO = ""
                strDoorO = ""
                strReaderO = ""
                strFIO = ""
                strFOO = ""

                ' The code may already have been replaced by 244, so a record with an invalid date
                ' takes that branch rather than the one for its original code.
                Select Case intEventO
                    ' Card events: bytes 13 to 16 carry the credential ID, least significant
                    ' first, with the top byte converted to UInteger before its 24-bit shift. Byte
                    ' 18 is the reader number local to this controller.
                    Case 30, 40 To 65

                        'door open after entering ID
                        uintIDO = glistInData.Item(13) + (glistInData.Item(14) << 8) +
                                  (glistInData.Item(15) << 16) + (CUInt(glistInData.Item(16)) << 24)

                        ' An ID of 0 means no credential, so the lookup is skipped. Otherwise the
                        ' ID may match any of the user's four ID columns, and the first matching
                        ' row is used.
                        If uintIDO = 0 Then
                            rowUserO = Nothing
                        Else
                            rowUserO = gdtUsers.Select("ID = " + uintIDO.ToString + " OR ID1 = " + uintIDO.ToString + " OR ID2 = " + uintIDO.ToString + " OR ID3 = " + uintIDO.ToString).FirstOrDefault
                        End If

                        'if user is not found -> just normal open
                        If Not IsNothing(rowUserO) Then
                            ' An unknown ID leaves intUserO at 0 and strUserO empty, but the event
                            ' is still decoded and written.
                            intUserO = rowUserO.Item("RedBr")
                            strUserO = rowUserO.Item("Name").ToString
                        End If

                        ' Readers are matched by number together with this controller's RedBr. The
                        ' reader row's Door column then identifies the door on the same
                        ' controller.
                        rowRO = gdtReaders.Select("Reader = " + glistInData.Item(18).ToString + " AND Controller = " + rowConNowLoop.Item("RedBr").ToString).FirstOrDefault
                        If Not IsNothing(rowRO) Then
                            intReaderO = rowRO.Item("RedBr")
                            strReaderO = rowRO.Item("Name").ToString
                            'get door and controller
                            rowDoorO = gdtDoors.Select("Controller = " + rowConNowLoop.Item("RedBr").ToString + " AND Door = " + rowRO.Item("Door").ToString).FirstOrDefault
                            ' Door state and user location only change when the door and the user
                            ' were both found, so an unknown card changes neither.
                            If Not IsNothing(rowDoorO) Then
                                intDoorO = rowDoorO.Item("RedBr")

                                'update door online status
                                If Not IsNothing(rowUserO) Then
                                    ' Only events later than the controller's OnlineTime change
                                    ' the door. Earlier ones skip to the user update, which has
                                    ' its own time check.
                                    If rowConNowLoop.Item("OnlineTime") < dateVremeO Then

                                        'polno otvoranje i zatvoranje
                                        Select Case intEventO
                                            ' Codes 45 to 50 mark the door unlocked. When the
                                            ' reader has a nonzero Camera, they also queue a video
                                            ' event with reader, door and user names. Other codes
                                            ' in this branch change no door state.
                                            Case 45 To 50
                                                rowDoorO.Item("LockStatus") = LockStatus.Unlocked
                                                subStatesChanged()

                                                Dim intCameraOp As Integer = rowRO.Item("Camera")
                                                If intCameraOp <> 0 Then
                                                    Dim videoEvent As New stVideoEvent With {
                                                        .vreme = dateVremeO,
                                                        .camera = intCameraOp,
                                                        .Door = rowDoorO.Item("Name").ToString,
                                                        .Reader = rowRO.Item("Name").ToString,
                                                        .EventX = intEventO,
                                                        .User = strUserO}

                                                    'dodadi go svakoj opztestena aplikacija posebno 
                                                    listVideoEvents.Add(videoEvent)
                                                End If
                                        End Select

                                    End If

                                    'vo sluchaj da ima noviot nastan da važi
                                    If rowUserO.Item("EventTime") < dateVremeO Then

                                        ' The user's EventTime acts as a high-water mark: an event
                                        ' not later than it leaves LastArea unchanged, so records
                                        ' arriving out of order can't move a user back. Codes 45
                                        ' to 50 put the user in the reader's AreaEnter, and any
                                        ' other code here puts them in AreaExit.
                                        Select Case intEventO
                                            Case 45 To 50
                                                rowUserO.Item("LastArea") = CInt(rowRO.Item("AreaEnter"))

                                                'check if the entrance was gapb entrance
                                                If blnSystemHasEnabledGAPB Then
                                                    ' GAPB applies only when the system has it enabled
                                                    ' and this controller points at a GAPB row. That row
                                                    ' must exist, be Active and have a LastOnlineTime
                                                    ' earlier than the event.
                                                    If rowConNowLoop.Item("GAPB") > 0 Then

                                                        'get the row
                                                        rowGAPBO = gdtGAPB.Rows.Find(CInt(rowConNowLoop.Item("GAPB")))
                                                        If Not rowGAPBO Is Nothing Then
                                                            If rowGAPBO.Item("Active") Then
                                                                'if event time of reader is later than event time of last online of authority
                                                                If rowGAPBO.Item("LastOnlineTime") < dateVremeO Then
                                                                    ' intControllerO is set to this same RedBr again
                                                                    ' after the Select for every event, so the flag is
                                                                    ' what this branch actually decides.
                                                                    intControllerO = rowConNowLoop.Item("RedBr")
                                                                    'user enterred
                                                                    blnGAPBNeedsUserLocationUpdate = True
                                                                End If
                                                            End If
                                                        End If


                                                    End If
                                                End If
                                            Case Else
                                                rowUserO.Item("LastArea") = CInt(rowRO.Item("AreaExit"))
                                        End Select

                                        'snimi go datumot na nastanot na korisnikot
                                        rowUserO.Item("EventTime") = dateVremeO

                                        ' EventTime is stored before the save, so the new LastArea
                                        ' and the new high-water mark are persisted together.
                                        subDatabaseUpdate(gdtUsers, gaccdaUsers, gsqldaUsers)


                                    End If


                                End If
                            End If
                        End If

                    ' Door events: byte 13 is the door number on this controller. 129 sets both
                    ' Open and ForcedOpen. 133 sets Closed and is the only code here that returns
                    ' Alarm to Normal.
                    Case 128, 129, 130, 131, 133, 136, 137, 138, 150, 151, 152, 154, 153

                        'get the name and the index of the door
                        rowDoorO = gdtDoors.Select("Controller = " + rowConNowLoop.Item("RedBr").ToString + " And Door = " + glistInData.Item(13).ToString).FirstOrDefault
                        ' The door's name and index are reported for every matched event. Its
                        ' status changes only when the event is newer than the controller's
                        ' OnlineTime.
                        If Not IsNothing(rowDoorO) Then
                            intDoorO = rowDoorO.Item("RedBr")
                            strDoorO = rowDoorO.Item("Name").ToString

                            'update door status
                            If rowConNowLoop.Item("OnlineTime") < dateVremeO Then
                                Select Case intEventO
                                    Case 128
                                        rowDoorO.Item("DoorStatus") = DoorStatus.Open
                                    Case 129
                                        rowDoorO.Item("DoorStatus") = DoorStatus.Open
                                        rowDoorO.Item("Alarm") = DoorAlarm.ForcedOpen
                                    Case 130
                                        rowDoorO.Item("Alarm") = DoorAlarm.LeftOpen_Alarm1
                                    Case 131
                                        rowDoorO.Item("Alarm") = DoorAlarm.OpenTooLong_Alarm2
                                    Case 133
                                        rowDoorO.Item("DoorStatus") = DoorStatus.Closed
                                        rowDoorO.Item("Alarm") = DoorAlarm.Normal
                                    Case 136
                                        rowDoorO.Item("LockStatus") = LockStatus.Unlocked
                                    Case 137
                                        rowDoorO.Item("LockStatus") = LockStatus.Blocked
                                    Case 138, 150
                                        rowDoorO.Item("LockStatus") = LockStatus.Locked
                                    Case 151, 152
                                        rowDoorO.Item("LockStatus") = LockStatus.Unlocked
                                    Case 154
                                        rowDoorO.Item("LockStatus") = LockStatus.Blocked
                                    Case 153
                                        rowDoorO.Item("LockStatus") = LockStatus.Locked
                                End Select
                                subStatesChanged()

                                ' The door's own Camera column is used here, and the queued video
                                ' event carries neither reader nor user.
                                Dim intCamera As Integer = rowDoorO.Item("Camera")
                                If intCamera <> 0 Then
                                    Dim videoEvent As New stVideoEvent With {
                                        .vreme = dateVremeO,
                                        .camera = intCamera,
                                        .Door = rowDoorO.Item("Name").ToString,
                                        .EventX = intEventO}

                                    'dodadi go svakoj opztestena aplikacija posebno 
                                    listVideoEvents.Add(videoEvent)
                                End If

                            End If
                        End If

                    ' Code 132 only unlocks the door. It uses the same online gate and camera
                    ' queueing as the door events above.
                    Case 132

                        'get the name and the index of the door
                        rowDoorO = gdtDoors.Select("Controller = " + rowConNowLoop.Item("RedBr").ToString + " And Door = " + glistInData.Item(13).ToString).FirstOrDefault
                        If Not IsNothing(rowDoorO) Then
                            intDoorO = rowDoorO.Item("RedBr")
                            strDoorO = rowDoorO.Item("Name").ToString

                            'update door status
                            If rowConNowLoop.Item("OnlineTime") < dateVremeO Then
                                rowDoorO.Item("LockStatus") = LockStatus.Unlocked
                                subStatesChanged()

                                Dim intCamera As Integer = rowDoorO.Item("Camera")
                                If intCamera <> 0 Then
                                    Dim videoEvent As New stVideoEvent With {
                                        .vreme = dateVremeO,
                                        .camera = intCamera,
                                        .Door = rowDoorO.Item("Name").ToString,
                                        .EventX = intEventO}

                                    'dodadi go svakoj opztestena aplikacija posebno 
                                    listVideoEvents.Add(videoEvent)
                                End If
                            End If
                        End If

                    ' Input events: byte 13 is the input number on this controller. 134 and 135
                    ' switch the plain input state, and 180 and 181 switch the fire state.
                    Case 134, 135, 180, 181

                        'update input status
                        rowFIO = gdtFI.Select("Controller = " + rowConNowLoop.Item("RedBr").ToString + " And FI = " + glistInData.Item(13).ToString).FirstOrDefault

                        If Not IsNothing(rowFIO) Then
                            intFIO = rowFIO.Item("RedBr")
                            strFIO = rowFIO.Item("Name").ToString

                            'update inputs data
                            If rowConNowLoop.Item("OnlineTime") < dateVremeO Then
                                Select Case intEventO
                                    Case 134
                                        rowFIO.Item("Status") = InputState.InputON
                                    Case 135
                                        rowFIO.Item("Status") = InputState.InputOFF
                                    Case 180
                                        rowFIO.Item("Status") = InputState.FireON
                                    Case 181
                                        rowFIO.Item("Status") = InputState.FireOFF
                                End Select
                                subStatesChanged()
                            End If
                        End If

                    ' Output events: byte 13 is the output number. 139 and 141 mean on, 143, 140
                    ' and 149 mean off, and 142 means disabled.
                    Case 139, 143, 141, 140, 149, 142

                        'get fo and store the status
                        rowFoO = gdtFO.Select("Controller = " + rowConNowLoop.Item("RedBr").ToString + " And FO = " + glistInData.Item(13).ToString).FirstOrDefault

                        If Not IsNothing(rowFoO) Then
                            intFOO = rowFoO.Item("RedBr")
                            strFOO = rowFoO.Item("Name").ToString

                            'update output status
                            If rowConNowLoop.Item("OnlineTime") < dateVremeO Then
                                Select Case intEventO
                                    Case 139, 141
                                        rowFoO.Item("Status") = OutputState.OutputON
                                    Case 143, 140, 149
                                        rowFoO.Item("Status") = OutputState.OutputOFF
                                    Case 142
                                        rowFoO.Item("Status") = OutputState.Disabled
                                End Select
                                subStatesChanged()
                            End If
                        End If

                    ' Unlike the card-open branch, the user is matched on the ID column only, an
                    ' ID of 0 is looked up as is, and no door or state is changed.
                    Case 3, 4, 5
                        'na vlez se vcituva karickata i po vnesuvanje na pin kodot.
                        'Vo slucaj da nema pritisnato nieden taster pri vnesuvanje
                        'na pin kodot prephodnata vrednost za pritisnat taster (glistInData.Item(17)) e 0, pa ne se 
                        'cita reader (n.p 22 od edna 1/2 A P) na koj treba da se 
                        'konvertira brojot.

                        'get the id of the user
                        uintIDO = glistInData.Item(13) + (glistInData.Item(14) << 8) + (glistInData.Item(15) << 16) + (CUInt(glistInData.Item(16)) << 24)

                        rowUserO = gdtUsers.Select("ID = " + uintIDO.ToString).FirstOrDefault
                        If Not IsNothing(rowUserO) Then
                            intUserO = rowUserO.Item("RedBr")
                            strUserO = rowUserO.Item("Name").ToString
                        End If

                        ' The reader number comes from byte 18 here, as in the card-open branch.
                        rowRO = gdtReaders.Select("Reader = " + glistInData.Item(18).ToString + " And Controller = " + rowConNowLoop.Item("RedBr").ToString).FirstOrDefault
                        If Not IsNothing(rowRO) Then
                            intReaderO = rowRO.Item("RedBr")
                            strReaderO = rowRO.Item("Name").ToString
                        End If

                    ' For these codes byte 13 is a reader number, not part of an ID.
                    Case 182, 183, 201, 202
                        'get the name of the reader
                        rowRO = gdtReaders.Select("Reader = " + glistInData.Item(13).ToString + " And Controller = " + rowConNowLoop.Item("RedBr").ToString).FirstOrDefault
                        If Not IsNothing(rowRO) Then
                            intReaderO = rowRO.Item("RedBr")
                            strReaderO = rowRO.Item("Name").ToString
                        End If

                    ' intReaderO gets the raw reader number from byte 13, not a reader row's RedBr
                    ' as in the branches that search gdtReaders.
                    Case 205
                        'read the reader name
                        intControllerO = rowConNowLoop.Item("RedBr")
                        intReaderO = glistInData.Item(13)

                    ' The raw reader number from byte 13 is stored here as well. This includes
                    ' 244, the code forced onto records with an invalid date.
                    Case 144 To 148, 204, 244
                        intReaderO = glistInData.Item(13)

                    ' The reader number is in byte 17, and only intReaderO is filled, so
                    ' strReaderO stays empty. The user is matched on the ID column only.
                    Case 80
                        'read the reader name
                        rowRO = gdtReaders.Select("Reader = " + glistInData.Item(17).ToString + " And Controller = " + rowConNowLoop.Item("RedBr").ToString).FirstOrDefault
                        If Not IsNothing(rowRO) Then
                            intReaderO = rowRO.Item("RedBr")
                        End If

                        'get the id of the user
                        uintIDO = glistInData.Item(13) + (glistInData.Item(14) << 8) + (glistInData.Item(15) << 16) + (CUInt(glistInData.Item(16)) << 24)
                        rowUserO = gdtUsers.Select("ID = " + uintIDO.ToString).FirstOrDefault
                        If Not IsNothing(rowUserO) Then
                            intUserO = rowUserO.Item("RedBr")
                            strUserO = rowUserO.Item("Name").ToString
                        End If

                    ' ID decoding and the four-column match work as in the card-open branch, but
                    ' the reader number comes from byte 17.
                    Case 82, 83
                        'get the id of the user
                        uintIDO = glistInData.Item(13) + (glistInData.Item(14) << 8) + (glistInData.Item(15) << 16) + (CUInt(glistInData.Item(16)) << 24)

                        If uintIDO = 0 Then
                            rowUserO = Nothing
                        Else
                            rowUserO = gdtUsers.Select("ID = " + uintIDO.ToString + " Or ID1 = " + uintIDO.ToString + " Or ID2 = " + uintIDO.ToString + " Or ID3 = " + uintIDO.ToString).FirstOrDefault
                        End If


                        If Not IsNothing(rowUserO) Then
                            intUserO = rowUserO.Item("RedBr")
                            strUserO = rowUserO.Item("Name").ToString
                        End If

                        'read the reader name
                        rowRO = gdtReaders.Select("Reader = " + glistInData.Item(17).ToString + " And Controller = " + rowConNowLoop.Item("RedBr").ToString).FirstOrDefault
                        If Not IsNothing(rowRO) Then
                            intReaderO = rowRO.Item("RedBr")
                            strReaderO = rowRO.Item("Name").ToString
                        End If

                    ' Byte 17 is the output number and byte 18 its new status. The status is
                    ' stored in Status as received, without the mapping used for the output events
                    ' above.
                    Case 84
                        'get the id of the user
                        uintIDO = glistInData.Item(13) + (glistInData.Item(14) << 8) + (glistInData.Item(15) << 16) + (CUInt(glistInData.Item(16)) << 24)
                        If uintIDO = 0 Then
                            rowUserO = Nothing
                        Else
                            rowUserO = gdtUsers.Select("ID = " + uintIDO.ToString + " Or ID1 = " + uintIDO.ToString + " Or ID2 = " + uintIDO.ToString + " Or ID3 = " + uintIDO.ToString).FirstOrDefault
                        End If

                        'get the name and the index of the user
                        If Not IsNothing(rowUserO) Then
                            intUserO = rowUserO.Item("RedBr")
                            strUserO = rowUserO.Item("Name").ToString
                        End If

                        'get the name and the index of the door fo relay output named 
                        rowFoO = gdtFO.Select("Controller = " + rowConNowLoop.Item("RedBr").ToString + " And FO = " + glistInData.Item(17).ToString).FirstOrDefault
                        If Not IsNothing(rowFoO) Then
                            intFOO = rowFoO.Item("RedBr")
                            strFOO = rowFoO.Item("Name").ToString

                            ' As elsewhere, the output row only changes for events newer than the
                            ' controller's OnlineTime.
                            If rowConNowLoop.Item("OnlineTime") < dateVremeO Then
                                rowFoO.Item("Status") = glistInData.Item(18)
                                subStatesChanged()
                            End If

                        End If

                End Select


                'Insert event to database and send message is connected on some client
                intControllerO = rowConNowLoop.Item("RedBr")

                ' intControllerO has just been set to this controller's RedBr for every event. The
                ' ACK, the client message and the scenarios all need fnWriteEvent to return True,
                ' so a failed write leaves the controller unacknowledged.
                If fnWriteEvent(dateVremeO, intControllerO, intUserO, intEventO, intDoorO, uintIDO, intReaderO, intFIO, intFOO) Then
                    'ack the event
                    glistMessage.Clear()
                    ' The ACK bytes are stored per controller in arrACK and sent through the
                    ' current portal.
                    glistMessage.AddRange(rowConNowLoop.Item("arrACK"))
                    subSendCommand(0, True, gstPortalNow, 0)

                    'update the Controller time
                    Dim blnOnline As Boolean = rowConNowLoop.Item("OnlineTime") < dateVremeO

                    ' The client message is only built when a client is connected. An exception
                    ' while building or sending it is logged here and does not stop the scenarios
                    ' below.
                    If glistClients.Count > 0 Then
                        Try
                            glistMessageForClient.Clear()

                            ' blnOnline repeats the OnlineTime gate used for the state updates.
                            ' The first byte sent is 255 for a live event and 252 for an older
                            ' one.
                            If blnOnline Then
                                glistMessageForClient.Add(255)
                            Else
                                glistMessageForClient.Add(252)
                            End If

                            ' Six date bytes follow, with the year as an offset from 2000, as in
                            ' the received record.
                            glistMessageForClient.Add(dateVremeO.Year - 2000)
                            glistMessageForClient.Add(dateVremeO.Month)
                            glistMessageForClient.Add(dateVremeO.Day)
                            glistMessageForClient.Add(dateVremeO.Hour)
                            glistMessageForClient.Add(dateVremeO.Minute)
                            glistMessageForClient.Add(dateVremeO.Second)
                            ' Each index field goes through BitConverter.GetBytes in machine byte
                            ' order, so its width follows the field's type. The event code is
                            ' added as a single item.
                            glistMessageForClient.AddRange(System.BitConverter.GetBytes(intControllerO))
                            glistMessageForClient.AddRange(System.BitConverter.GetBytes(intUserO))
                            glistMessageForClient.Add(intEventO)
                            glistMessageForClient.AddRange(System.BitConverter.GetBytes(intDoorO))
                            glistMessageForClient.AddRange(System.BitConverter.GetBytes(uintIDO))
                            glistMessageForClient.AddRange(System.BitConverter.GetBytes(intReaderO))
                            glistMessageForClient.AddRange(System.BitConverter.GetBytes(intFIO))
                            glistMessageForClient.AddRange(System.BitConverter.GetBytes(intFOO))

                            'mesecna kartica>
                            glistMessageForClient.Add(glistInData.Item(glistInData.Count - 4))
                            ' These three items and the one before them copy the last four items
                            ' of the received record unchanged, in order.
                            glistMessageForClient.Add(glistInData.Item(glistInData.Count - 3))
                            glistMessageForClient.Add(glistInData.Item(glistInData.Count - 2))
                            glistMessageForClient.Add(glistInData.Item(glistInData.Count - 1))
                            '<

                            Select Case intEventO
                                ' Every code adds exactly six event-specific bytes, so the layout
                                ' stays fixed. Codes 1 and 2 send bytes 16, 15 and 14 in that
                                ' reversed order, then 17 to 19. Codes 80 and 81 send 18 to 21
                                ' plus two zeros. Code 84 sends its output status byte 18 plus
                                ' five zeros. All other codes send six zeros.
                                Case 1, 2
                                    glistMessageForClient.Add(glistInData.Item(16))
                                    glistMessageForClient.Add(glistInData.Item(15))
                                    glistMessageForClient.Add(glistInData.Item(14))
                                    glistMessageForClient.Add(glistInData.Item(17))
                                    glistMessageForClient.Add(glistInData.Item(18))
                                    glistMessageForClient.Add(glistInData.Item(19))
                                Case 80, 81
                                    glistMessageForClient.Add(glistInData.Item(18))
                                    glistMessageForClient.Add(glistInData.Item(19))
                                    glistMessageForClient.Add(glistInData.Item(20))
                                    glistMessageForClient.Add(glistInData.Item(21))
                                    glistMessageForClient.AddRange(New Byte() {0, 0})
                                Case 84
                                    glistMessageForClient.Add(glistInData.Item(18))
                                    glistMessageForClient.AddRange(New Byte() {0, 0, 0, 0, 0})
                                Case Else
                                    glistMessageForClient.AddRange(New Byte() {0, 0, 0, 0, 0, 0})
                            End Select

                            'Enable band control response
                            glistMessageForClient.AddRange(System.BitConverter.GetBytes(gstPortalNow.RedBr))

                            'send the data to all connected clients
                            subSendEventToAllClients()

                        Catch ex As Exception
                            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name + " / Send message To clients, Exception:  ," + ex.Message)
                        End Try
                    End If


                    ' Scenarios only run for live events, those later than the controller's
                    ' OnlineTime, so older records never trigger actions.
                    If blnOnline Then
                        'execute Scenario that are activated by this event
                        Try
                            ' Scenarios are chosen by their Enabled flag and an exact event code,
                            ' and nothing further runs when none match.
                            Dim rowsScenario() As DataRow = gdtScenarios.Select("Enabled = TRUE And Event = " + intEventO.ToString)
                            If rowsScenario.Count > 0 Then

                                'get the device structure where the event has occured
                                Dim intEventDevice As Integer = fnGetEventDevice(intEventO)

                                ' fnGetEventDevice maps the code to a device kind, and a result of
                                ' 0 or below means no device-triggered scenario runs.
                                If intEventDevice > 0 Then
                                    For Each dataRowS As DataRow In rowsScenario
                                        'triggered by a device in the scenario
                                        Dim strTriggerDevices As String = dataRowS.Item("TriggerDevices").ToString

                                        ' A TriggerDevices value of exactly "0" is skipped. Any
                                        ' other value is a comma-separated list of RedBr values
                                        ' compared as whole strings, with no trimming. Example:
                                        ' "3,12" matches door 12, but "3, 12" does not, because
                                        ' its element is " 12".
                                        If strTriggerDevices <> "0" Then

                                            'get the devices id where the event has occured

                                            Dim arTriggers As String() = Split(strTriggerDevices, ",")

                                            ' The device kind selects which decoded index is
                                            ' compared: 2 the current portal, 4 the controller, 8
                                            ' the door, 16 the reader, 32 the input and 64 the
                                            ' output.
                                            Select Case intEventDevice

                                                Case 2
                                                    'portal

                                                    If arTriggers.Contains(gstPortalNow.RedBr.ToString) Then
                                                        subRunScenario(dataRowS.Item("RedBr"), 0)
                                                    End If

                                                Case 4
                                                    'add dialog of authority object and controllers

                                                    If arTriggers.Contains(intControllerO.ToString) Then
                                                        subRunScenario(dataRowS.Item("RedBr"), 0)
                                                    End If

                                                Case 8
                                                    'add dialog of door

                                                    If arTriggers.Contains(intDoorO.ToString) Then
                                                        subRunScenario(dataRowS.Item("RedBr"), 0)
                                                    End If

                                                Case 16
                                                    'add dialog of reader

                                                    If arTriggers.Contains(intReaderO.ToString) Then
                                                        subRunScenario(dataRowS.Item("RedBr"), 0)
                                                    End If

                                                Case 32
                                                    'add dialog of input FI

                                                    If arTriggers.Contains(intFIO.ToString) Then
                                                        subRunScenario(dataRowS.Item("RedBr"), 0)
                                                    End If

                                                Case 64
                                                    'add dialog of output FO

                                                    If arTriggers.Contains(intFOO.ToString) Then
                                                        subRunScenario(dataRowS.Item("RedBr"), 0)
                                                    End If

                                                ' Kind 128 runs nothing. Kind 144 needs the reader
                                                ' in TriggerDevices, then either TriggerAllUsers set
                                                ' or the user's RedBr in the comma-separated
                                                ' TriggerUsers.
                                                Case 128
                                                    'add dialog of GAPB

                                                Case 144
                                                    'get the triggered by an user
                                                    If arTriggers.Contains(intReaderO.ToString) Then
                                                        'read the reader
                                                        'One group can be created for every reader

                                                        If dataRowS.Item("TriggerAllUsers") Then
                                                            'if entire group is choosen - the scenario is activated
                                                            subRunScenario(dataRowS.Item("RedBr"), 0)
                                                        Else
                                                            'read the users
                                                            'One user can be added in one group

                                                            'get the triggered by an user
                                                            If Split(dataRowS.Item("TriggerUsers").ToString, ",").Contains(intUserO.ToString) Then
                                                                ' An unknown card leaves intUserO at 0, so it only
                                                                ' matches a TriggerUsers list that contains "0".
                                                                subRunScenario(dataRowS.Item("RedBr"), 0)
                                                            End If
                                                        End If

                                                    End If

                                            End Select

                                        End If

                                    Next 'dataRowS 
                                End If
                            End If

                        Catch ex As Exception
                            ' An exception from any scenario is logged here and ends the loop, so
                            ' the remaining scenario rows for this event are not run.
                            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name + " / Do Scenario, Exception:  ," + ex.Message)
                        End Try


                    End If

                End If
            End If

        Catch ex As Exception
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name + ", Exception: ," + ex.Message)
            Return 0
        End Try

        ' The value returned is the event code actually used, which is 244 for a record whose date
        ' failed the checks.
        Return intEventO
    End Function


#End Region 'Functions

End Class
