' Turns one binary event record in arrEventFromServer into a row in the live event log. It decodes
' the record's fields into the form's fields, finds the controller row and then picks a branch by
' event code. Each branch looks up its device row (reader, door, input or output) and checks the
' hide lists. It then calls subAddEventToTable with colours, a detail text, an optional icon and a
' camera. When NewEvent is True, most branches also set the device status through fnSetDoorStatus,
' fnSetFIStatus or fnSetFOStatus and draw it with subWriteEventOnMap. Access events also move the
' user's LastArea and EventTime and refresh every open muster report. Finally gdtLiveEvents is
' trimmed.
Imports System.Data.SqlClient

Partial Public Class frmKomunikacija
    Inherits Form

    ''' <summary>
    ''' NewEvent False still adds the table row and still updates the user's area and time, but most
    ''' branches skip status and map updates; event 205 updates both either way. The record is read
    ''' up to byte 49, so a shorter arrEventFromServer throws, and the outer Catch logs that as an
    ''' error row.
    ''' </summary>
    Private Sub subObrabotiPodatoci(ByVal NewEvent As Boolean)
        Dim drControler As DataRow, drReader As DataRow, drUser As DataRow
        Dim drRDoor As DataRow, drArea As DataRow
        Dim drFI As DataRow, drInput As DataRow, drOutput As DataRow
        Dim dtEventTime As DateTime, strCardID As String, strUser As String, strInput As String, strOutput As String
        Dim intARGBText As Integer, intARGBBack As Integer
        Dim intInputState As Byte, intOutputState As Byte, strDoorState As String
        Dim strLastUserArea As String, intLastUserAreaCode As Integer
        Dim drDepartment As DataRow, strDepartmentName As String

        Try
            ' The event code is a single byte, so every Case below falls in 0 to 255.
            intEventO = arrEventFromServer(15)
            ' Bytes 36 and 37 form the card number shown in every detail text. Events 82 and 83
            ' read the same two bytes again as the first of their two counter values.
            strCardID = BitConverter.ToUInt16(arrEventFromServer, 36).ToString()
            ' The year byte counts from 2000. An impossible month, day or time throws here, so the
            ' whole record becomes one exception row.
            dtEventTime = New Date(arrEventFromServer(1) + 2000, arrEventFromServer(2), arrEventFromServer(3), arrEventFromServer(4), arrEventFromServer(5), arrEventFromServer(6))
            ' The Int32 fields sit at offsets 7, 11, 16, 20, 24, 28, 32 and 46. The event-code
            ' byte at 15 lies between the user field (11-14) and the door field (16-19).
            intControllerO = BitConverter.ToInt32(arrEventFromServer, 7)
            intUserO = BitConverter.ToInt32(arrEventFromServer, 11)
            intDoorO = BitConverter.ToInt32(arrEventFromServer, 16)
            uintIDO = BitConverter.ToUInt32(arrEventFromServer, 20)
            intReaderO = BitConverter.ToInt32(arrEventFromServer, 24)
            intFIO = BitConverter.ToInt32(arrEventFromServer, 28)
            intFOO = BitConverter.ToInt32(arrEventFromServer, 32)
            intPortalO = BitConverter.ToInt32(arrEventFromServer, 46)

            ' Rows.Find searches by primary key. With no matching controller row, no event row is
            ' added, but the trim at the end still runs.
            drControler = gdtControlers.Rows.Find(intControllerO)

            If Not drControler Is Nothing Then
                ' In decimal mode the whole 32-bit ID is shown. Otherwise it is split into its
                ' high and low 16 bits, so 65538 (hex 0001_0002) is shown as "1 2".
                Select Case gintCardDisplayFormat
                    Case enumCardDisplayFormat.Decimal
                        m_strID = uintIDO.ToString()
                    Case Else
                        m_strID = (uintIDO >> 16).ToString & " " & (uintIDO And &HFFFFL).ToString
                End Select
                Select Case intEventO
                    ' Access events. Both the reader row and the door row must exist, or the event
                    ' is dropped without a row and without an area update.
                    Case 30, 40 To 65
                        strUser = ""
                        drUser = gdtUsers.Rows.Find(intUserO)
                        drReader = gdtReaders.Rows.Find(intReaderO)
                        If IsNothing(drReader) Then Exit Select
                        drRDoor = gdtDoors.Rows.Find(intDoorO)
                        If IsNothing(drRDoor) Then Exit Select
                        ' Unknown user: the row is shown in LightCoral and the reader is drawn on
                        ' the map without a photo. The area bookkeeping below is never reached,
                        ' because it needs a user row.
                        If drUser Is Nothing Then
                            ' For unknown users the hide lists are checked only after the reader
                            ' and door lookups. A hidden controller or door ends the handling with
                            ' no table row.
                            If glistHideControllers.Contains(intControllerO) OrElse glistHideDoors.Contains(intDoorO) Then Exit Select
                            subAddEventToTable(dtEventTime, $"{My.Resources.Reader}: " & drReader("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, strUser, m_strID, Color.LightCoral.ToArgb(), Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                                $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                                $"{My.Resources.Door}: " & drRDoor("Name").ToString() & vbCrLf &
                                $"{My.Resources.frmMain_EventsLeft_HeaderText}: " & strCardID, , , drReader("Camera"))
                            ' Exit Select rather than Exit Sub, so the trim of gdtLiveEvents at
                            ' the end still runs.
                            If Not NewEvent Then Exit Select
                            subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Reader, intReaderO, intEventO, strUser, Nothing)
                            Select Case intEventO
                            ' Codes 40 to 50 also set the door status, with the same arguments
                            ' that door events 136, 151 and 152 use, and draw the door with the
                            ' Unlock designator.
                            Case 40 To 50
                                strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 3, 2, 4)
                                ' When the key is missing, TryGetValue sets imgO to Nothing, so
                                ' the door is drawn without an image.
                                gdicImageList.TryGetValue(strDoorState, imgO)
                                subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Door, intDoorO, enumEventLiveDesignator.Unlock, "", imgO)
                            End Select
                            Exit Select
                        End If
                        ' Known user. The hide lists suppress only the display and map update
                        ' here; the LastArea and EventTime update below runs even for hidden
                        ' controllers and doors.
                        If Not glistHideControllers.Contains(intControllerO) AndAlso Not glistHideDoors.Contains(intDoorO) Then
                            strUser = drUser("Name").ToString()
                            ' The default user image is used when the photo column is empty or
                            ' DBNull.
                            If IsNothing(drUser("Foto")) OrElse IsDBNull(drUser("Foto")) Then
                                imgO = gimgUserImage
                            Else
                                imgO = fnImageFromBytes(drUser("Foto"))
                            End If
                            ' The user ID is passed, and the photo bytes are passed only when
                            ' ShowUserEventIcon is on and the photo is not DBNull.
                            subAddEventToTable(dtEventTime, $"{My.Resources.Reader}: " & drReader("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, strUser, m_strID, Color.White.ToArgb(), Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                                $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                                $"{My.Resources.Door}: " & drRDoor("Name").ToString() & vbCrLf &
                                $"{My.Resources.frmMain_EventsLeft_HeaderText}: " & strCardID, intUserO, If(My.Settings.ShowUserEventIcon AndAlso Not IsDBNull(drUser("Foto")), drUser("Foto"), Nothing), drReader("Camera"))
                            If NewEvent Then
                                subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Reader, intReaderO, intEventO, strUser, imgO)
                                ' A failure while setting the door status or drawing it is
                                ' swallowed here, so the user's area update below still happens.
                                Try
                                    Select Case intEventO
                                        Case 40 To 50
                                            strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 3, 2, 4)
                                            gdicImageList.TryGetValue(strDoorState, imgO)
                                            subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Door, intDoorO, enumEventLiveDesignator.Unlock, "", imgO)
                                    End Select
                                Catch excError As Exception
                                End Try
                            End If
                        End If
                        ' Events no newer than the user's stored EventTime leave the area
                        ' untouched, so an old or replayed event cannot move the user back. A
                        ' DBNull EventTime makes CDate throw, and the outer Catch logs it.
                        If CDate(drUser("EventTime")) >= dtEventTime Then Exit Select

                        ' Codes 40 to 50 count as entering, and every other access code (30, 51 to
                        ' 65) counts as leaving. For example, event 52 at a reader with AreaEnter
                        ' 3 and AreaExit 1 sets LastArea to 1.
                        Select Case intEventO
                            Case 40 To 50
                                drUser("LastArea") = CInt(drReader("AreaEnter"))
                            Case Else
                                drUser("LastArea") = CInt(drReader("AreaExit"))
                        End Select
                        drUser("EventTime") = dtEventTime

                        ' AcceptChanges marks the edited user row as unchanged in memory. It does
                        ' not write anything to a database.
                        gdtUsers.AcceptChanges()
                        If gblnMusterReportsActive Then
                            Dim strTime As String = Format(dtEventTime, "yyyy.MM.dd - HH:mm:ss")
                            ' The area name stays empty when LastArea has no row in gdtAreas, but
                            ' the numeric code is still used for the inside check.
                            drArea = gdtAreas.Rows.Find(CInt(drUser("LastArea")))
                            strLastUserArea = ""
                            If Not IsNothing(drArea) Then strLastUserArea = drArea("Name").ToString()
                            intLastUserAreaCode = drUser("LastArea")
                            ' Every muster report owned by frmMain is updated on its own. Its Try
                            ' lets an error in one report be logged while the loop carries on to
                            ' the next.
                            For Each musterRpt As frmMusterReport In frmMain.OwnedForms.OfType(Of frmMusterReport)
                                Try
                                    ' A user counts as inside only when their new area code is in
                                    ' that report's own listMusterAreas, so one move can read as
                                    ' inside in one report and outside in another.
                                    Dim bUserInArea As Boolean = musterRpt.listMusterAreas.Contains(intLastUserAreaCode)
                                    Dim userExists As Boolean = False
                                    With musterRpt
                                        ' Rows are matched by the displayed user name in colName,
                                        ' and the first match wins.
                                        For Each dgvRow As DataGridViewRow In .dgvMuster.Rows
                                            If dgvRow.Cells("colName").Value.ToString = strUser Then
                                                ' The row is kept if the report's filter still
                                                ' accepts it. For example, under filterOnlyInside, a
                                                ' user whose new area is not in listMusterAreas
                                                ' fails the test and their row is removed.
                                                If .intListFilter = MusterReportListFilter.filterAll OrElse
                                                (.intListFilter = MusterReportListFilter.filterOnlyInside AndAlso bUserInArea) OrElse
                                                (.intListFilter = MusterReportListFilter.filterOnlyOutside AndAlso Not bUserInArea) Then
                                                    dgvRow.Cells("colTime").Value = strTime
                                                    dgvRow.Cells("colSecure").Value = bUserInArea
                                                    dgvRow.Cells("colArea").Value = strLastUserArea
                                                Else
                                                    ' Removing a row changes dgvMuster.Rows during the
                                                    ' For Each. The Exit For just after it stops the
                                                    ' enumeration before it can continue over the
                                                    ' changed collection.
                                                    .dgvMuster.Rows.Remove(dgvRow)
                                                End If
                                                userExists = True
                                                Exit For
                                            End If
                                        Next
                                        ' A user with no row yet is added only if they pass the
                                        ' same filter test. The columns go in this order: secure
                                        ' flag, name, time, area, department.
                                        If Not userExists Then
                                            If .intListFilter = MusterReportListFilter.filterAll OrElse
                                            (.intListFilter = MusterReportListFilter.filterOnlyInside AndAlso bUserInArea) OrElse
                                            (.intListFilter = MusterReportListFilter.filterOnlyOutside AndAlso Not bUserInArea) Then
                                                strDepartmentName = ""
                                                ' A DBNull department makes CInt throw. The Catch
                                                ' below then logs the error and skips this report.
                                                drDepartment = gdtDepartments.Rows.Find(CInt(drUser("Department")))
                                                If Not drDepartment Is Nothing Then strDepartmentName = drDepartment("Name").ToString()
                                                .dgvMuster.Rows.Add(bUserInArea, strUser, strTime, strLastUserArea, strDepartmentName)
                                            End If
                                        End If
                                    End With
                                Catch excError As Exception
                                    subAddEventToTable(Now(), System.Reflection.MethodInfo.GetCurrentMethod.Name, "subObrabotiPodatoci() - error in update Muster report on User access " & excError.Message, 0, "", "", Color.MediumVioletRed.ToArgb(), Color.White.ToArgb(), Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")))
                                End Try
                            Next
                        End If
                    ' Door hardware events. Unlike the access branch, a hidden or unknown door
                    ' uses Exit Sub, which also skips the trim of gdtLiveEvents at the end.
                    Case 128 To 131, 133, 136 To 138, 150 To 154
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideDoors.Contains(intDoorO) Then Exit Sub
                        drRDoor = gdtDoors.Rows.Find(intDoorO)
                        If IsNothing(drRDoor) Then Exit Sub

                        ' Text and back colours start as white on black. Code 133 keeps that pair,
                        ' and the other codes override it below.
                        intARGBText = Color.White.ToArgb()
                        intARGBBack = Color.Black.ToArgb()
                        Select Case intEventO
                            Case 128
                                intARGBText = Color.LightCoral.ToArgb()
                                intARGBBack = Color.Black.ToArgb()
                            Case 129
                                intARGBText = Color.MediumVioletRed.ToArgb()
                                intARGBBack = Color.White.ToArgb()
                            Case 130
                                intARGBText = Color.MediumVioletRed.ToArgb()
                                intARGBBack = Color.White.ToArgb()
                            Case 131
                                intARGBText = Color.MediumVioletRed.ToArgb()
                                intARGBBack = Color.White.ToArgb()
                            Case 136, 151, 152
                                intARGBText = Color.LightCoral.ToArgb()
                                intARGBBack = Color.Black.ToArgb()
                            Case 137, 154
                                intARGBText = Color.LightCoral.ToArgb()
                                intARGBBack = Color.Black.ToArgb()
                            Case 138, 153
                                intARGBText = Color.LightCoral.ToArgb()
                                intARGBBack = Color.Black.ToArgb()
                            Case 132
                            Case 133
                            Case 134
                            Case 135
                        End Select

                        strDoorState = ""
                        ' The status arguments depend on the code, and code 150 uses the same ones
                        ' as 138 and 153. Without NewEvent, strDoorState stays empty, so the table
                        ' row gets no icon.
                        If NewEvent Then
                            Select Case intEventO
                                Case 128
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 1, 4, 4)
                                Case 129
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 1, 4, 1)
                                Case 130
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 1, 4, 2)
                                Case 131
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 1, 4, 3)
                                Case 133
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 2, 4, 0)
                                Case 136, 151, 152
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 3, 2, 4)
                                Case 137, 154
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 3, 3, 4)
                                Case 138, 153
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 3, 1, 4)
                                Case 150
                                    strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 3, 1, 4)
                                Case 132
                                Case 134
                                Case 135

                            End Select

                            ' A missing image key leaves imgO as Nothing, and the door is still
                            ' drawn.
                            gdicImageList.TryGetValue(strDoorState, imgO)
                            subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Door, intDoorO, intEventO, "", imgO)
                        End If

                        ' The icon is added only when ShowHardwareEventIcon is on and a door state
                        ' was computed, which means only for new events. The camera comes from the
                        ' door row.
                        subAddEventToTable(dtEventTime, $"{My.Resources.Door}: " & drRDoor("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, "", "", intARGBText, intARGBBack, $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_EventsLeft_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon AndAlso Not strDoorState.Length = 0, fnImageToBytesPNG(ilIkoni.Images(strDoorState)), Nothing), drRDoor("Camera"))
                    ' Unlike the other door codes, this one draws the map only when the state's
                    ' image key is found. Its detail text uses the Event1 header instead of
                    ' EventsLeft.
                    Case 132
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideDoors.Contains(intDoorO) Then Exit Sub
                        drRDoor = gdtDoors.Rows.Find(intDoorO)
                        If IsNothing(drRDoor) Then Exit Sub

                        strDoorState = ""
                        If NewEvent Then
                            strDoorState = fnSetDoorStatus(drRDoor, intPortalO, intControllerO, 3, 2, 4)
                            If gdicImageList.TryGetValue(strDoorState, imgO) Then
                                subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Door, intDoorO, intEventO, "", imgO)
                            End If
                        End If
                        subAddEventToTable(dtEventTime, $"{My.Resources.Door}: " & drRDoor("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), 132, "", "", -1, Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon AndAlso Not strDoorState.Length = 0, fnImageToBytesPNG(ilIkoni.Images(strDoorState)), Nothing), drRDoor("Camera"))
                    ' Input events. Codes 134, 135, 180 and 181 map to input states 1 to 4. Only
                    ' 180 (violet on white) and 181 (green on black) change the default colours.
                    Case 134, 135, 180, 181
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideInputs.Contains(intFIO) Then Exit Sub
                        drFI = gdtFI.Rows.Find(intFIO)
                        If IsNothing(drFI) Then Exit Sub

                        intARGBText = Color.White.ToArgb()
                        intARGBBack = Color.Black.ToArgb()
                        Select Case intEventO
                            Case 180
                                intARGBText = Color.MediumVioletRed.ToArgb()
                                intARGBBack = Color.White.ToArgb()
                            Case 181
                                intARGBText = Color.LightGreen.ToArgb()
                                intARGBBack = Color.Black.ToArgb()
                        End Select

                        strInput = ""
                        ' Without NewEvent, strInput stays empty, so the table row gets no icon
                        ' and the input status is left as it was.
                        If NewEvent Then
                            Select Case intEventO
                                Case 134
                                    intInputState = 1
                                Case 135
                                    intInputState = 2
                                Case 180
                                    intInputState = 3
                                Case 181
                                    intInputState = 4
                            End Select
                            strInput = fnSetFIStatus(drFI, intPortalO, intControllerO, intInputState)
                            gdicImageList.TryGetValue(strInput, imgO)
                            subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Input, intFIO, intEventO, "", imgO)
                        End If
                        subAddEventToTable(dtEventTime, $"{My.Resources.Inputs}: " & drFI("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, "", "", intARGBText, intARGBBack, $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon AndAlso Not strInput.Length = 0, fnImageToBytesPNG(ilIkoni.Images(strInput)), Nothing))
                    ' For code 205 the reader field carries a flag. An odd value is handled as
                    ' event 180 and an even one as 181, so reader value 3 gives 180.
                    Case 205
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideInputs.Contains(intFIO) Then Exit Sub
                        drInput = gdtFI.Rows.Find(intFIO)
                        If IsNothing(drInput) Then Exit Sub

                        intARGBText = Color.White.ToArgb()
                        intARGBBack = Color.Black.ToArgb()
                        If intEventO = 205 Then
                            If (intReaderO And 1) = 1 Then
                                ' The rewritten code also changes the EventX resource key and the
                                ' code stored in the table and on the map.
                                intEventO = 180
                                intARGBText = Color.MediumVioletRed.ToArgb()
                                intARGBBack = Color.White.ToArgb()
                            Else
                                intEventO = 181
                                intARGBText = Color.LightGreen.ToArgb()
                                intARGBBack = Color.Black.ToArgb()
                            End If
                        End If

                        ' After the rewrite only 180 and 181 can reach this Select.
                        Select Case intEventO
                            Case 134
                                intInputState = 1
                            Case 135
                                intInputState = 2
                            Case 180
                                intInputState = 3
                            Case 181
                                intInputState = 4
                        End Select
                        ' Unlike the other input codes, this branch sets the input status and
                        ' draws the map whether or not NewEvent is True.
                        strInput = fnSetFIStatus(drInput, intPortalO, intControllerO, intInputState)
                        subAddEventToTable(dtEventTime, $"{My.Resources.Inputs}: " & drInput("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, "", "", intARGBText, intARGBBack, $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon AndAlso Not strInput.Length = 0, fnImageToBytesPNG(ilIkoni.Images(strInput)), Nothing))

                        gdicImageList.TryGetValue(strInput, imgO)
                        subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Input, intFIO, intEventO, "", imgO)
                    ' Output events map to output states: 139 and 141 give 1, 140, 143 and 149
                    ' give 2, and 142 gives 3. The map is drawn only when the state's image key
                    ' exists.
                    Case 149, 139 To 143
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideOutputs.Contains(intFOO) Then Exit Sub
                        drOutput = gdtFO.Rows.Find(intFOO)
                        If IsNothing(drOutput) Then Exit Sub

                        strOutput = ""
                        If NewEvent Then
                            Select Case intEventO
                                Case 139
                                    intOutputState = 1
                                Case 140
                                    intOutputState = 2
                                Case 141
                                    intOutputState = 1
                                Case 142
                                    intOutputState = 3
                                Case 143
                                    intOutputState = 2
                                Case 149
                                    intOutputState = 2
                            End Select
                            strOutput = fnSetFOStatus(drOutput, intPortalO, intControllerO, intOutputState)
                            If gdicImageList.TryGetValue(strOutput, imgO) Then
                                subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Output, intFOO, intEventO, "", imgO)
                            End If
                        End If

                        ' Both colours are passed as raw ARGB integers, and the icon appears only
                        ' when a state was computed for a new event.
                        subAddEventToTable(dtEventTime, $"{My.Resources.Outputs}: " & drOutput("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, "", "", -1, -16777216, $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon AndAlso Not strOutput.Length = 0, fnImageToBytesPNG(ilIkoni.Images(strOutput)), Nothing))
                    ' Controller time events. The previous time is read from bytes 40 to 45 in the
                    ' same layout as the event time. An invalid value throws into the outer Catch.
                    Case 1, 2
                        ' Exit Select, so the trim of gdtLiveEvents still runs for a hidden
                        ' controller.
                        If glistHideControllers.Contains(intControllerO) Then Exit Select
                        Dim dtPreviousTime As Date = New Date(arrEventFromServer(40) + 2000, arrEventFromServer(41), arrEventFromServer(42), arrEventFromServer(43), arrEventFromServer(44), arrEventFromServer(45))
                        subAddEventToTable(dtEventTime, $"{My.Resources.Controller}: " & drControler("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()) & vbCrLf &
                            $"{My.Resources.PreviousTime}: " & dtPreviousTime.ToString(), intEventO, "", "", -32, Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("SetTime")), Nothing))
                    ' Reader events for which a user is optional: an unknown user leaves the name
                    ' empty. The reader row must exist, and new events mark the reader on the map
                    ' without an image.
                    Case 3, 4, 5
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideReaders.Contains(intReaderO) Then Exit Sub
                        drUser = gdtUsers.Rows.Find(intUserO)
                        strUser = ""
                        If Not IsNothing(drUser) Then strUser = drUser("Name").ToString()

                        drReader = gdtReaders.Rows.Find(intReaderO)
                        If IsNothing(drReader) Then Exit Sub ' Patch for exception when table readers is empty

                        subAddEventToTable(dtEventTime, $"{My.Resources.Reader}: " & drReader("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, strUser, m_strID, Color.White.ToArgb(), Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("RestartServer")), Nothing), drReader("Camera"))
                        If NewEvent Then
                            subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Reader, intReaderO, intEventO, "", Nothing)
                        End If
                    ' Reader events with no user. The reader row must exist, and the camera comes
                    ' from it.
                    Case 182, 183, 201, 202
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideReaders.Contains(intReaderO) Then Exit Sub
                        drReader = gdtReaders.Rows.Find(intReaderO)
                        If IsNothing(drReader) Then Exit Sub ' Patch for exception when table readers is empty

                        subAddEventToTable(dtEventTime, $"{My.Resources.Reader}: " & drReader("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, "", "", Color.White.ToArgb(), Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("Reader1")), Nothing), drReader("Camera"))
                        If NewEvent Then
                            subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Reader, intReaderO, intEventO, "", Nothing)
                        End If
                    ' Controller-level events with no device lookup. Each shows the
                    ' FirmwareUpgrade icon when icons are enabled.
                    Case 144 To 148, 155 To 160, 184, 185, 190 To 193, 200, 203, 204, 209, 210, 236 To 255
                        If glistHideControllers.Contains(intControllerO) Then Exit Sub
                        subAddEventToTable(dtEventTime, $"{My.Resources.Controller}: " & drControler("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, "", "", -1, Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("FirmwareUpgrade")), Nothing))
                    ' Controller-level events that show the Fire icon when icons are enabled.
                    Case 175 To 179
                        If glistHideControllers.Contains(intControllerO) Then Exit Sub
                        subAddEventToTable(dtEventTime, $"{My.Resources.Controller}: " & drControler("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, "", "", -32, Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("Fire")), Nothing))
                    ' The description appends the two 16-bit values at bytes 36 and 38 as "a > b".
                    ' The first is the same value shown as the card number.
                    Case 82, 83
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideReaders.Contains(intReaderO) Then Exit Sub
                        drReader = gdtReaders.Rows.Find(intReaderO)
                        If IsNothing(drReader) Then Exit Sub

                        strUser = ""
                        drUser = gdtUsers.Rows.Find(intUserO)
                        If Not (drUser Is Nothing) Then
                            strUser = drUser("Name").ToString()
                        End If

                        subAddEventToTable(dtEventTime, $"{My.Resources.Reader}: " & drReader("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()) & ":" & BitConverter.ToUInt16(arrEventFromServer, 36).ToString() & " > " & BitConverter.ToUInt16(arrEventFromServer, 38).ToString(), intEventO, strUser, m_strID, Color.LightCoral.ToArgb(), Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_EventsLeft_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("Reader48")), Nothing), drReader("Camera"))
                    ' The description appends the two 16-bit values at bytes 40 and 42. The reader
                    ' row must exist, while the user is optional.
                    Case 80
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideReaders.Contains(intReaderO) Then Exit Sub
                        drUser = gdtUsers.Rows.Find(intUserO)
                        strUser = ""
                        If Not IsNothing(drUser) Then strUser = drUser("Name").ToString
                        drReader = gdtReaders.Rows.Find(intReaderO)
                        If IsNothing(drReader) Then Exit Sub
                        subAddEventToTable(dtEventTime, $"{My.Resources.Reader}: " & drReader("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()) & ":" & BitConverter.ToUInt16(arrEventFromServer, 40).ToString() & ">" & BitConverter.ToUInt16(arrEventFromServer, 42).ToString(), intEventO, strUser, m_strID, Color.LightCoral.ToArgb(), Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("CounterSet")), Nothing), drReader("Camera"))
                    ' Uses the same bytes 40 and 42 as event 80, but only needs the controller.
                    Case 81
                        If glistHideControllers.Contains(intControllerO) Then Exit Sub
                        subAddEventToTable(dtEventTime, $"{My.Resources.Controller}: " & drControler("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()) & ":" & BitConverter.ToUInt16(arrEventFromServer, 40).ToString() & ">" & BitConverter.ToUInt16(arrEventFromServer, 42).ToString(), intEventO, "", "", Color.LightCoral.ToArgb(), Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("CounterSet")), Nothing))
                    ' The output state is taken straight from byte 40 of the record rather than
                    ' from a table by code. The user's name and ID go with the output row.
                    Case 84
                        If glistHideControllers.Contains(intControllerO) OrElse glistHideOutputs.Contains(intFOO) Then Exit Sub

                        strUser = ""
                        drUser = gdtUsers.Rows.Find(intUserO)
                        If Not drUser Is Nothing Then strUser = drUser("Name").ToString()
                        drOutput = gdtFO.Rows.Find(intFOO)
                        If IsNothing(drOutput) Then Exit Sub

                        strOutput = ""
                        If NewEvent Then
                            strOutput = fnSetFOStatus(drOutput, intPortalO, intControllerO, arrEventFromServer(40))
                            gdicImageList.TryGetValue(strOutput, imgO)
                            subWriteEventOnMap(dtEventTime, TCPTreeViewImageType.Output, intFOO, intEventO, strUser, imgO)
                        End If

                        subAddEventToTable(dtEventTime, $"{My.Resources.Outputs}: " & drOutput("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" & intEventO.ToString()), intEventO, strUser, "", -1, Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.Controller}: " & drControler("Name").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, intUserO, If(My.Settings.ShowHardwareEventIcon AndAlso Not strOutput.Length = 0, fnImageToBytesPNG(ilIkoni.Images(strOutput)), Nothing))
                    ' With no EventX lookup, the description is the header text followed by the
                    ' numeric code, so unlisted codes still show up.
                    Case Else
                        If glistHideControllers.Contains(intControllerO) Then Exit Sub
                        subAddEventToTable(dtEventTime, $"{My.Resources.Controller}: " & drControler("Name").ToString(), My.Resources.frmMain_Event1_HeaderText & ": " & intEventO.ToString(), intEventO, "", "", Color.LightCoral.ToArgb(), Color.Black.ToArgb(), $"{My.Resources.Portal}: " & drControler("PortalName").ToString() & vbCrLf &
                            $"{My.Resources.frmMain_Event1_HeaderText}: " & strCardID, , If(My.Settings.ShowHardwareEventIcon, fnImageToBytesPNG(ilIkoni.Images("FirmwareUpgrade")), Nothing))
                End Select
            End If
            ' When the table grows past gintDgvEventsMax, rows from index |max - min| down to 0
            ' are deleted. With max 1000 and min 800, that is rows 200 to 0, or 201 rows. Going
            ' downwards keeps the indexes still to be deleted stable if Delete removes rows at
            ' once. Math.Abs makes the order of the two settings irrelevant.
            If gdtLiveEvents.Rows.Count > gintDgvEventsMax Then
                For i As Integer = Math.Abs(gintDgvEventsMax - gintDgvEventsMin) To 0 Step -1
                    gdtLiveEvents.Rows(i).Delete()
                Next
            End If
        Catch excError As Exception
            ' Any failure in decoding, a lookup or a branch is logged as a row named after this
            ' method, with the exception text and the Exception icon.
            subAddEventToTable(Now(), System.Reflection.MethodInfo.GetCurrentMethod.Name, excError.Message, 0, "", "", Color.MediumVioletRed.ToArgb(), Color.White.ToArgb(), Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")))
        End Try
    End Sub

End Class
