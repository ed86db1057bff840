' Handles two controller-management commands that arrive as byte frames: adding a new controller
' and changing an existing one. Both read a payload length, deserialize the payload into a row
' shaped like gdtControlers and check that the name and serial are unique. They then save through
' subDatabaseUpdate and broadcast a message built in the shared glistMessageForClient list with
' subSendEventToAllClients. Adding also creates default reader, door, input and output rows for
' the controller type and appends their ids to the broadcast. Both set shared fields (gintPortal,
' and gintCT when adding) just before predicate searches, and use intClientNowLoop to pick the
' operator for the system event.
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Text
Imports System.Globalization
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Security
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmKomunikacija
    Inherits Form

    Private ReadOnly R() As Byte

    ''' <summary>
    ''' Adds a controller described by a serialized row and returns a status byte. It returns 1 on
    ''' success and 252 when the name exists. It returns 251 when a controller or reader already
    ''' uses the serial, and 254 when the row cannot be read or its portal is unknown. It returns
    ''' 253 when the saved row cannot be found again or on any exception.
    ''' </summary>
    Public Function fnEWS_ADD(ByRef arrData() As Byte) As Byte
        Dim arrDataTemp() As Byte
        Dim bytIndex, bytLength As Integer

        Dim drIrrTemp As DataRow
        Dim intPortalIndex As Integer
        Dim strControllerName, strSerial As String
        Dim bytReaderIndex As Byte
        Dim drReaderRow, drDoorRow As DataRow
        Dim strMessage As String
        Dim bytIndexBackup, bytIndexStart, bytIndexEnd As Integer
        Dim intDataIndexForDoor As Integer
        Dim arrDataForClient() As Byte
        Dim intEventPoolSize As Integer
        Dim drCoes() As DataRow
        Dim stTemp2 As stControllerType
        Dim arrTZ() As String
        Dim i, intRedBr As Integer

        Try
            bytIndex = 0

            ' Bytes 2 and 3 hold the payload length, low byte first; for example 0x10 and 0x01
            ' give 16 + 256 = 272. Bytes 0 and 1 are not read here.
            bytLength = arrData(bytIndex + 2)
            bytLength += CInt(arrData(bytIndex + 3)) << 8

            ReDim arrDataTemp(0 To bytLength - 1)

            ' The payload starts at byte 4; if the frame is shorter than 4 + length,
            ' ConstrainedCopy throws and the Catch returns 253.
            Array.ConstrainedCopy(arrData, bytIndex + 4, arrDataTemp, 0, bytLength)

            drIrrTemp = fnDeSerializeAndDeCompressDATAROW(arrDataTemp, gdtControlers)

            If Not IsNothing(drIrrTemp) Then
                ' The portal number goes into the shared gintPortal field immediately before the
                ' FindIndex call, which receives only a predicate address, so keep this order.
                gintPortal = drIrrTemp("Portal")

                intPortalIndex = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)

                ' An unknown portal returns 254 before anything is written.
                If intPortalIndex >= 0 Then
                    stTemp2 = New stControllerType
                    ' The reader, door, input and output counts come from the row's controller
                    ' type.
                    gintCT = drIrrTemp("Type")
                    stTemp2 = glistControllerTypes.Find(AddressOf FindControllerType_By_RedBr)

                    ' Single quotes are doubled so a quote in the name cannot break the Select
                    ' filter; any match returns 252.
                    If IsNothing(gdtControlers.Select("Name = '" & drIrrTemp("Name").ToString.Replace("'", "''") & "'").FirstOrDefault) Then
                        strSerial = drIrrTemp("Serial").ToString
                        ' The serial must be unused in both the controllers table and the readers
                        ' table, otherwise 251 is returned.
                        If gdtControlers.Select("Serial = '" & strSerial.Replace("'", "''") & "'").Count <= 0 AndAlso gdtReaders.Select("Serial = '" & strSerial.Replace("'", "''") & "'").Count <= 0 Then
                            ' From here the row is in the table and is saved at once, before its
                            ' derived fields are filled in.
                            gdtControlers.Rows.Add(drIrrTemp)

                            strControllerName = drIrrTemp("Name").ToString
                            subDatabaseUpdate(gdtControlers, gaccdaControllers, gsqldaControllers)
                            ' The retry counter shrinks as controllers are added. With 7 rows,
                            ' 2000 * 0.15 / 8 = 37.5, CInt rounds to even giving 38, plus 3 is 41.
                            ' With 1 row it is 150 + 3 = 153.
                            gintEWSRetryCounter = CInt(2000 * 0.15 / (gdtControlers.Rows.Count + 1)) + 3

                            ' The row is fetched again by name after the update, and its RedBr is
                            ' the key used for every child row and message below; if it is not
                            ' found, 253 is returned.
                            drIrrTemp = gdtControlers.Select("Name='" & strControllerName.Replace("'", "''") & "'").FirstOrDefault
                            If Not IsNothing(drIrrTemp) Then
                                ' Address, ACK bytes and event pool bytes are derived in this
                                ' order, each from the one before, so they must be recomputed
                                ' together when the serial changes, as fnEWS_CHANGE does.
                                drIrrTemp("arrAdresa") = fnCalAddress(drIrrTemp("Serial").ToString)
                                drIrrTemp("arrACK") = fnACKStr(drIrrTemp("arrAdresa"))
                                drIrrTemp("arrEventPoolBytes") = fnCalPoolStr(drIrrTemp("arrAdresa")).ToArray 'sega ova e za site da ne se vcituva od fajlotEventPool_
                                drIrrTemp("Image") = "Controler" & drIrrTemp("Type").ToString
                                drIrrTemp("PortalName") = glistPortals.Item(intPortalIndex).Name
                                drIrrTemp("Network") = glistPortals.Item(intPortalIndex).Network

                                drIrrTemp("Conected") = 100   'vo slucaj da bide ko nov i od nekoj brojac da se zabodi da ne go bara (zatoa sto ke go napravi ova ko disconected))
                                drIrrTemp("PoolNow") = drIrrTemp("Pool")

                                ' TZ holds 24 comma-separated groups of four fields: name, start
                                ' time, end time and weekday number. For i = 2 the indices are 4
                                ' to 7, and i = 24 reads up to index 95. Fewer than 96 fields, or
                                ' a time not in HH:mm form, throws and returns 253 after the
                                ' controller is already saved.
                                arrTZ = drIrrTemp("TZ").ToString.Split(",")
                                For i = 1 To 24
                                    drIrrTemp("TZName" & i.ToString) = arrTZ((i * 4) - 4)

                                    drIrrTemp("TZPocetok" & i.ToString) = Date.ParseExact(arrTZ((i * 4) - 3), "HH:mm", CultureInfo.InvariantCulture)
                                    drIrrTemp("TZKraj" & i.ToString) = Date.ParseExact(arrTZ((i * 4) - 2), "HH:mm", CultureInfo.InvariantCulture)

                                    drIrrTemp("TZWD" & i.ToString) = CInt(arrTZ((i * 4) - 1))
                                Next

                                drIrrTemp("StatusUpdated") = False

                                drIrrTemp("GAPB") = 0   'na melnezo pocetok na site da gi pafke

                                ' The broadcast starts with bytes 2 and 1, then the operator id
                                ' bytes; fnEWS_CHANGE sends 2 and 2, so the second byte is what
                                ' differs between the two commands.
                                glistMessageForClient.Clear()
                                glistMessageForClient.Add(2)
                                glistMessageForClient.Add(1)
                                glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))

                                Dim drRow As DataRow

                                ' Each of the four blocks creates rows numbered 1 to the type's
                                ' count and saves each one immediately. It then reads back every
                                ' row for this controller to append their ids.
                                If stTemp2.Readers > 0 Then
                                    For i = 1 To stTemp2.Readers
                                        drReaderRow = gdtReaders.NewRow

                                        drReaderRow("Name") = "R" & i.ToString & " - " & drIrrTemp("Serial").ToString
                                        drReaderRow("Controller") = drIrrTemp("RedBr")
                                        drReaderRow("Reader") = i
                                        drReaderRow("Door") = i
                                        drReaderRow("EntryMode") = 1
                                        drReaderRow("AccessByTZ") = True
                                        drReaderRow("BackLight") = 3
                                        ' RedBr is left at 0 here; the ids sent to clients are
                                        ' read from the table after the update, not from this row.
                                        drReaderRow("RedBr") = 0

                                        ' The first area whose Site equals the controller's Site
                                        ' is used for both entry and exit; with no such area,
                                        ' entry 1 and exit 2 are used.
                                        drCoes = gdtAreas.Select("Site = '" & drIrrTemp("Site").ToString.Replace("'", "''") & "'")
                                        If drCoes.Count > 0 Then
                                            drReaderRow("AreaEnter") = CInt(drCoes(0)("RedBr"))
                                            drReaderRow("AreaExit") = CInt(drCoes(0)("RedBr"))
                                        Else
                                            drReaderRow("AreaEnter") = 1
                                            drReaderRow("AreaExit") = 2
                                        End If

                                        drReaderRow("ChannelAssigment1") = 1
                                        drReaderRow("ChannelAssigment2") = 2
                                        drReaderRow("ChannelAssigment3") = 0
                                        drReaderRow("ChannelAssigment4") = 0

                                        drReaderRow("PINLength") = 255

                                        gdtReaders.Rows.Add(drReaderRow)
                                        subDatabaseUpdate(gdtReaders, gaccdaReaders, gsqldaReaders)
                                    Next

                                    ' intDataIndexForDoor marks where this block's ids begin, so
                                    ' the expected end is start + count * 4.
                                    intDataIndexForDoor = glistMessageForClient.Count
                                    For Each drRow In gdtReaders.Select("Controller = " & drIrrTemp("RedBr").ToString)
                                        intRedBr = drRow("RedBr")
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(intRedBr))
                                        drRow("LastTimeFailed") = False
                                    Next

                                    ' When fewer rows are found than the type declares, the block
                                    ' is padded with zero bytes; for example 2 readers with 1 row
                                    ' found give 4 id bytes plus 4 zeros. Extra rows are not
                                    ' trimmed, so the block can be longer.
                                    intEventPoolSize = intDataIndexForDoor + (stTemp2.Readers * 4)
                                    If intEventPoolSize > glistMessageForClient.Count Then
                                        intDataIndexForDoor = glistMessageForClient.Count

                                        For i = intDataIndexForDoor To intEventPoolSize - 1
                                            glistMessageForClient.Add(0)
                                        Next
                                    End If
                                End If

                                If stTemp2.Doors > 0 Then
                                    For i = 1 To stTemp2.Doors
                                        drDoorRow = gdtDoors.NewRow

                                        drDoorRow("Name") = "D" & i.ToString & " - " & drIrrTemp("Serial").ToString
                                        drDoorRow("Controller") = drIrrTemp("RedBr")
                                        drDoorRow("Door") = i
                                        drDoorRow("RedBr") = 0

                                        drDoorRow("EnableSensor") = False

                                        gdtDoors.Rows.Add(drDoorRow)
                                        subDatabaseUpdate(gdtDoors, gaccdaDoors, gsqldaDoors)
                                    Next

                                    ' Every door of this controller starts with unknown door and
                                    ' lock status and a normal alarm.
                                    For Each drDoorRow In gdtDoors.Select("Controller = " & drIrrTemp("RedBr").ToString)
                                        drDoorRow("DoorStatus") = DoorStatus.Unknown
                                        drDoorRow("LockStatus") = LockStatus.Unknown
                                        drDoorRow("Alarm") = DoorAlarm.Normal
                                    Next

                                    intDataIndexForDoor = glistMessageForClient.Count
                                    For Each drRow In gdtDoors.Select("Controller = " & drIrrTemp("RedBr").ToString)
                                        intRedBr = drRow("RedBr")
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(intRedBr))
                                    Next

                                    intEventPoolSize = intDataIndexForDoor + (stTemp2.Doors * 4)
                                    If intEventPoolSize > glistMessageForClient.Count Then
                                        intDataIndexForDoor = glistMessageForClient.Count

                                        For i = intDataIndexForDoor To intEventPoolSize - 1
                                            glistMessageForClient.Add(0)
                                        Next
                                    End If
                                End If

                                If stTemp2.FI > 0 Then
                                    For i = 1 To stTemp2.FI
                                        drDoorRow = gdtFI.NewRow

                                        drDoorRow("Name") = "I" & i.ToString & " - " & drIrrTemp("Serial").ToString
                                        drDoorRow("Controller") = drIrrTemp("RedBr")
                                        ' Each new input starts linked to the output with the same
                                        ' number.
                                        drDoorRow("FI") = i
                                        drDoorRow("FO") = i
                                        drDoorRow("RedBr") = 0
                                        drDoorRow("Enable") = True
                                        drDoorRow("Delay") = 0

                                        gdtFI.Rows.Add(drDoorRow)
                                        subDatabaseUpdate(gdtFI, gaccdaFI, gsqldaFI)
                                    Next

                                    For Each drDoorRow In gdtFI.Select("Controller = " & drIrrTemp("RedBr").ToString)
                                        drDoorRow("Status") = InputState.Unknown
                                    Next

                                    intDataIndexForDoor = glistMessageForClient.Count
                                    For Each drRow In gdtFI.Select("Controller = " & drIrrTemp("RedBr").ToString)
                                        intRedBr = drRow("RedBr")
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(intRedBr))
                                    Next

                                    intEventPoolSize = intDataIndexForDoor + (stTemp2.FI * 4)
                                    If intEventPoolSize > glistMessageForClient.Count Then
                                        intDataIndexForDoor = glistMessageForClient.Count

                                        For i = intDataIndexForDoor To intEventPoolSize - 1
                                            glistMessageForClient.Add(0)
                                        Next
                                    End If
                                End If

                                ' Outputs follow the same pattern; their ids form the last block
                                ' before the row data.
                                If stTemp2.FO > 0 Then
                                    For i = 1 To stTemp2.FO
                                        drDoorRow = gdtFO.NewRow

                                        drDoorRow("Name") = "O" & i.ToString & " - " & drIrrTemp("Serial").ToString
                                        drDoorRow("Controller") = drIrrTemp("RedBr")
                                        drDoorRow("FO") = i
                                        drDoorRow("RedBr") = 0
                                        drDoorRow("Enable") = True

                                        gdtFO.Rows.Add(drDoorRow)
                                        subDatabaseUpdate(gdtFO, gaccdaFO, gsqldaFO)
                                    Next

                                    For Each drDoorRow In gdtFO.Select("Controller = " & drIrrTemp("RedBr").ToString)
                                        drDoorRow("Status") = OutputState.Unknown
                                    Next

                                    intDataIndexForDoor = glistMessageForClient.Count
                                    For Each drRow In gdtFO.Select("Controller = " & drIrrTemp("RedBr").ToString)
                                        intRedBr = drRow("RedBr")
                                        glistMessageForClient.AddRange(BitConverter.GetBytes(intRedBr))
                                    Next

                                    intEventPoolSize = intDataIndexForDoor + (stTemp2.FO * 4)
                                    If intEventPoolSize > glistMessageForClient.Count Then
                                        intDataIndexForDoor = glistMessageForClient.Count

                                        For i = intDataIndexForDoor To intEventPoolSize - 1
                                            glistMessageForClient.Add(0)
                                        Next
                                    End If
                                End If

                                ' The finished row is appended after a two-byte length, low byte
                                ' first; 300 bytes give 0x2C then 0x01. The length field keeps
                                ' only the low 16 bits.
                                arrDataForClient = fnSerializeAndCompressDATAROW(drIrrTemp)
                                If Not IsNothing(arrDataForClient) Then
                                    glistMessageForClient.Add(arrDataForClient.Count And &HFF)
                                    glistMessageForClient.Add(arrDataForClient.Count >> 8 And &HFF)
                                    glistMessageForClient.AddRange(arrDataForClient)

                                    ' Clients are notified before subSetupEWS2 runs for the new
                                    ' controller, and event 40001 takes the operator from the
                                    ' client at intClientNowLoop.
                                    subSendEventToAllClients()

                                    subSetupEWS2(drIrrTemp("RedBr"))
                                    subWriteSistemEvent(drIrrTemp("RedBr"), 40001, glistClients.Item(intClientNowLoop).Operrator, drIrrTemp("Name").ToString, glistClients.Item(intClientNowLoop).OperatorName)

                                    Return 1
                                Else
                                    Return 253 'Controller type database error
                                End If
                            Else
                                Return 253 'Create Controller Type database error
                            End If
                        Else
                            Return 251 'Serial number is already in the database
                        End If
                    Else
                        Return 252 'Controller name is already in the database
                    End If
                Else
                    Return 254
                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            ' Any exception, including one raised after the row was saved, returns 253.
            Return 253
        End Try
    End Function


    ''' <summary>
    ''' Applies a partial update to an existing controller: columns that are DBNull in the received
    ''' row keep their stored values. It returns 2 on success and 252 or 251 when another controller
    ''' holds the name or serial; a reader holding the serial also gives 251. It returns 254 when
    ''' the row, the stored controller or its portal is missing, and 253 on exceptions.
    ''' </summary>
    Public Function fnEWS_CHANGE(ByRef arrData() As Byte) As Byte
        Dim arrDataTemp() As Byte
        Dim bytIndex, bytLength As Integer

        Dim drIrrTemp As DataRow
        Dim drDBRow As DataRow
        Dim strFieldName, strControllerName As String
        Dim blnAddressChanged, blnLiftChanged As Boolean

        Try
            bytIndex = 0

            ' Same frame layout as fnEWS_ADD: length in bytes 2 and 3, low byte first, payload
            ' from byte 4.
            bytLength = arrData(bytIndex + 2)
            bytLength += CInt(arrData(bytIndex + 3)) << 8

            ReDim arrDataTemp(0 To bytLength - 1)

            Array.ConstrainedCopy(arrData, bytIndex + 4, arrDataTemp, 0, bytLength)

            drIrrTemp = fnDeSerializeAndDeCompressDATAROW(arrDataTemp, gdtControlers)

            If Not IsNothing(drIrrTemp) Then
                ' The stored row is looked up by RedBr through Rows.Find, which needs the table to
                ' have a primary key.
                drDBRow = gdtControlers.Rows.Find(CInt(drIrrTemp("RedBr")))

                If Not IsNothing(drDBRow) Then
                    ' The old name is kept for the system event because the loop below may
                    ' overwrite it.
                    strControllerName = drDBRow("Name").ToString
                    ' The portal comes from the stored row, not the received one, and is set in
                    ' gintPortal just before the predicate search.
                    gintPortal = drDBRow("Portal")

                    If glistPortals.FindIndex(AddressOf FindPortalBy_RedBr) >= 0 Then
                        If Not IsDBNull(drIrrTemp("Name")) Then
                            ' The controller's own RedBr is excluded, so keeping the same name is
                            ' not a duplicate.
                            If Not IsNothing(gdtControlers.Select("Name = '" & drIrrTemp("Name").ToString.Replace("'", "''") & "' AND RedBr <> '" & drIrrTemp("RedBr").ToString.Replace("'", "''") & "'").FirstOrDefault) Then
                                Return 252 'Controller name is already in the database
                            End If
                        End If

                        If Not IsDBNull(drIrrTemp("Serial")) Then
                            Dim strSerial As String = drIrrTemp("Serial").ToString
                            ' The serial is checked against other controllers and against every
                            ' reader row.
                            If gdtControlers.Select("Serial = '" & strSerial.Replace("'", "''") & "' AND RedBr <> '" & drIrrTemp("RedBr").ToString.Replace("'", "''") & "'").Count > 0 Then
                                Return 251 'Serial number is already in the database
                            ElseIf gdtReaders.Select("Serial = '" & strSerial.Replace("'", "''") & "'").Count > 0 Then
                                Return 251 'Serial number is already in the database
                            End If
                        End If

                        Dim blnRefreshReaders As Boolean = False
                        ' Any non-null Lift value, even one equal to the stored value, triggers a
                        ' user reload at the end.
                        blnLiftChanged = Not IsDBNull(drIrrTemp("Lift"))

                        For Each colTemp As DataColumn In gdtControlers.Columns
                            strFieldName = colTemp.ColumnName

                            If Not IsDBNull(drIrrTemp(strFieldName)) Then
                                Select Case strFieldName
                                    ' Derived and runtime columns are never copied from the
                                    ' client. Only exact names match, so numbered columns such as
                                    ' TZName1 fall to Case Else.
                                    Case "RedBr", "Network", "PortalName", "PoolNow", "arrAdresa", "arrACK", "arrEventPoolBytes", "TZName", "TZPocetok", "TZKraj", "TZWD", "Conected", "Image"
                                    Case Else
                                        drDBRow(strFieldName) = drIrrTemp(strFieldName)

                                        ' After copying, Serial recomputes the address, ACK and
                                        ' pool bytes, and Name, Pool, Ratio, Site and Floors need
                                        ' nothing more. Any other copied column marks the
                                        ' controller for subSetupEWS2.
                                        Select Case strFieldName
                                            Case "RedBr", "Name", "Pool", "Ratio", "Site", "Floors"

                                            Case "Serial"
                                                drDBRow("arrAdresa") = fnCalAddress(drDBRow("Serial").ToString)
                                                drDBRow("arrACK") = fnACKStr(drDBRow("arrAdresa"))
                                                drDBRow("arrEventPoolBytes") = fnCalPoolStr(drDBRow("arrAdresa")).ToArray 'sega ova e za site da ne se vcituva od fajlotEventPool_

                                            Case Else
                                                blnRefreshReaders = True
                                        End Select
                                End Select
                            End If
                        Next

                        ' The change is saved and logged under the old name before clients are
                        ' told.
                        subDatabaseUpdate(gdtControlers, gaccdaControllers, gsqldaControllers)
                        subWriteSistemEvent(drDBRow("RedBr"), 40002, glistClients.Item(intClientNowLoop).Operrator, strControllerName, glistClients.Item(intClientNowLoop).OperatorName)

                        ' Unlike the add path, the broadcast carries the received payload
                        ' unchanged with its original length. Clients get only the fields that
                        ' were sent, not the merged stored row.
                        glistMessageForClient.Clear()
                        glistMessageForClient.Add(2)
                        glistMessageForClient.Add(2)
                        glistMessageForClient.AddRange(BitConverter.GetBytes(gintClientWhoSentCommand_Operator))
                        glistMessageForClient.Add(bytLength And &HFF)
                        glistMessageForClient.Add(bytLength >> 8 And &HFF)
                        glistMessageForClient.AddRange(arrDataTemp)

                        subSendEventToAllClients()

                        If blnRefreshReaders Then
                            subSetupEWS2(drDBRow("RedBr"))
                        End If

                        If blnLiftChanged Then
                            subReloadUsers(drDBRow("RedBr"))
                        End If

                        Return 2
                    Else
                        Return 254
                    End If
                Else
                    Return 254
                End If
            Else
                Return 254
            End If
        Catch ex As Exception
            ' Any exception, including one raised after fields were copied or saved, returns 253.
            Return 253
        End Try
    End Function

End Class
