' Turns one binary response packet from the server, held in the shared byte array
' arrEventFromServer, into rows in the event table through subAddEventToTable. Byte 1 picks the
' response kind, and the remaining bytes are read at fixed offsets. The device ID in the packet is
' looked up in the shared DataTables (gdtControlers, gdtDoors, gdtFO, gdtReaders, gdtUsers) to get
' names and the portal for the location text. Devices listed in the glistHide* lists are skipped.
' Several shared fields (gstrCommand, gintPortal, gintPortalConfig) are overwritten as scratch
' values along the way. Any exception is caught and logged as an event row.
Imports System
Imports System.Data
Imports System.Data.DataTable
Imports System.Data.DataRow
Imports System.Data.DataColumn
Imports System.Net.Sockets
Imports System.Text
Imports System.Reflection
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Drawing.Bitmap
Imports System.Convert
Imports System.Management


Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be called only after arrEventFromServer holds a complete packet. A short array makes an
    ''' index or BitConverter call throw, and the Catch at the end turns that into an event row.
    ''' Unknown codes in byte 1, and unhandled status values inside a case, add nothing.
    ''' </summary>
    Public Sub subObrabotiHardwareResponse()
        Try

            ' A single loop counter shared by every case that builds a controller ID byte by byte.
            Dim bytCount As Integer
            ' The response code in byte 1 decides how every later offset is read. Some cases take
            ' the device ID from bytes 6..9 and the status from byte 10. The 105, 106 and 113–117
            ' cases take the ID from bytes 2..5 and the status from byte 6.
            Select Case arrEventFromServer(1)
                Case 100 'Set Software Version 
                    ' Response 100: the controller ID is in bytes 6..9. Byte 10 is the status.
                    ' Byte 11 selects the reported item, and when it is 11, software and hardware
                    ' numbers follow in bytes 12..15 and 16..19.
                    Dim intControllerID As Integer = 0
                    Dim intSoftware As Integer = 0
                    Dim intHardware As Integer = 0

                    ' Each byte is shifted left by 0, 8, 16 and 24 bits and added, which builds a
                    ' little-endian 32-bit value. For example, bytes 6..9 = 16, 39, 0, 0 give 16 +
                    ' 39*256 = 10000.
                    For bytCount = 0 To 3
                        intControllerID = intControllerID + (CInt(arrEventFromServer(bytCount + 6)) << bytCount * 8)
                        ' The extra fields are read only for item 11. For any other item,
                        ' intSoftware and intHardware stay 0 and are never shown.
                        If (CInt(arrEventFromServer(11)) = 11) Then
                            intSoftware = intSoftware + (CInt(arrEventFromServer(bytCount + 12)) << bytCount * 8)
                            intHardware = intHardware + (CInt(arrEventFromServer(bytCount + 16)) << bytCount * 8)
                        End If
                    Next
                    ' Rows.Find looks up the primary key of gdtControlers and returns Nothing for
                    ' an unknown ID, so packets for controllers not in the table are dropped
                    ' silently.
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    If dr IsNot Nothing Then
                        ' Hiding is keyed on the row's RedBr value, not on the packet's controller
                        ' ID.
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            If CInt(arrEventFromServer(11)) = 11 Then
                                ' The label comes from the resource "Configure_It_" plus the item
                                ' number, for example "Configure_It_11", followed by
                                ' "software/hardware". gstrCommand is a shared field reused here
                                ' as a scratch string.
                                gstrCommand = My.Resources.ResourceManager.GetString("Configure_It_" + arrEventFromServer(11).ToString()) + " " + intSoftware.ToString() + "/" + intHardware.ToString()
                            Else
                                gstrCommand = My.Resources.ResourceManager.GetString("Configure_It_" + arrEventFromServer(11).ToString())
                            End If
                            ' Status 0 means the controller did not answer. Any other value is
                            ' shown through the resource "EventX" plus that number.
                            Select Case arrEventFromServer(10)
                                Case 0
                                    ' No-response rows pass -1015680 as the seventh argument where
                                    ' other rows here pass -32. The eighth argument is -16777216
                                    ' on every row in this method except the exception row.
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), gstrCommand + ": " + My.Resources.NoResponse, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case Else
                                    ' If no "EventX" resource exists for the status, GetString
                                    ' returns Nothing, and VB string concatenation treats it as
                                    ' empty. The row then ends with ": " and no text after it.
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), gstrCommand + ": " + My.Resources.ResourceManager.GetString("EventX" + arrEventFromServer(10).ToString()), 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                            End Select
                        End If
                    End If

                ' Response 250 carries only the controller ID in bytes 6..9. It always logs
                ' DeviceUpdateAborted with the same argument values as a no-response row, without
                ' reading any status byte.
                Case 250 'Tali na update hardware nastana nesto interesno
                    Dim intControllerID As Integer = 0
                    For bytCount = 0 To 3
                        intControllerID = intControllerID + (CInt(arrEventFromServer(bytCount + 6)) << bytCount * 8)
                    Next
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    If dr IsNot Nothing Then
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.DeviceUpdateAborted, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                        End If
                    End If

                ' Response 101 has the same layout as 100 but no item byte. The label is
                ' ConfigureTZ, and status byte 10 picks between NoResponse and an "EventX" text.
                Case 101
                    Dim intControllerID As Integer = 0
                    For bytCount = 0 To 3
                        intControllerID = intControllerID + (CInt(arrEventFromServer(bytCount + 6)) << bytCount * 8)
                    Next
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    If dr IsNot Nothing Then
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            Select Case arrEventFromServer(10)
                                Case 0
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.ConfigureTZ + ": " + My.Resources.NoResponse, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case Else
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.ConfigureTZ + ": " + My.Resources.ResourceManager.GetString("EventX" + arrEventFromServer(10).ToString()), 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                            End Select
                        End If
                    End If

                ' Response 102 is identical to 101 except that the label is ConfigureHolidays.
                Case 102
                    Dim intControllerID As Integer = 0
                    For bytCount = 0 To 3
                        intControllerID = intControllerID + (CInt(arrEventFromServer(bytCount + 6)) << bytCount * 8)
                    Next
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    If dr IsNot Nothing Then
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            Select Case arrEventFromServer(10)
                                Case 0
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.ConfigureHolidays + ": " + My.Resources.NoResponse, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case Else
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.ConfigureHolidays + ": " + My.Resources.ResourceManager.GetString("EventX" + arrEventFromServer(10).ToString()), 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                            End Select
                        End If
                    End If

                ' Response 131 is identical to 101 except that the label is
                ' ConfigureHolidayRanges.
                Case 131
                    Dim intControllerID As Integer = 0
                    For bytCount = 0 To 3
                        intControllerID = intControllerID + (CInt(arrEventFromServer(bytCount + 6)) << bytCount * 8)
                    Next
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    If dr IsNot Nothing Then
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            Select Case arrEventFromServer(10)
                                Case 0
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.ConfigureHolidayRanges + ": " + My.Resources.NoResponse, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case Else
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.ConfigureHolidayRanges + ": " + My.Resources.ResourceManager.GetString("EventX" + arrEventFromServer(10).ToString()), 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                            End Select
                        End If
                    End If

                ' Response 103 reports key-loading progress. Status byte 10 runs 0 (aborted), 1
                ' (begin), 2 (progress) and 3 (end). Any other status adds nothing.
                Case 103
                    Dim intControllerID As Integer = 0
                    For bytCount = 0 To 3
                        intControllerID = intControllerID + (CInt(arrEventFromServer(bytCount + 6)) << bytCount * 8)
                    Next
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    If dr IsNot Nothing Then
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            Select Case arrEventFromServer(10)
                                Case 0
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.DeviceUpdateAborted, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case 1
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.BeginLoadKeys, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case 2
                                    ' In progress packets, byte 11 is the percentage, appended
                                    ' directly to the BeginLoadKeys text. For example, byte 11 =
                                    ' 40 yields "... 40 %".
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.BeginLoadKeys + arrEventFromServer(11).ToString() + " %", 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case 3
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.EndLoadKeys, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                            End Select
                        End If
                    End If

                ' Response 104 layout: controller ID in bytes 6..9, status in byte 10, requesting
                ' user ID in bytes 11..14, and an unsigned serial in bytes 15..18.
                Case 104
                    Dim intControllerID As Integer = 0
                    Dim intRequesterID As Integer = 0
                    Dim uintSerialID As UInt32 = 0

                    ' BitConverter reads in the machine's byte order. On little-endian Windows
                    ' this gives the same result as the shift loops used by the cases above.
                    intControllerID = BitConverter.ToInt32(arrEventFromServer, 6)
                    intRequesterID = BitConverter.ToInt32(arrEventFromServer, 11)
                    uintSerialID = BitConverter.ToUInt32(arrEventFromServer, 15)
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    ' Both the controller and the requesting user must exist, otherwise nothing is
                    ' logged. The user's name replaces the usual operator argument.
                    Dim dru As DataRow = gdtUsers.Rows.Find(intRequesterID)
                    If dr IsNot Nothing AndAlso dru IsNot Nothing Then
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            ' Despite its name, this variable holds the status byte 10 (0 = no
                            ' response), not a card number.
                            Dim intCardID = arrEventFromServer(10)
                            Select Case intCardID
                                Case 0
                                    ' The serial decoded from the packet is passed as the sixth
                                    ' argument, which the other cases here leave empty.
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.strSendID + " " + My.Resources.NoResponse, 0, dru("Name").ToString(), uintSerialID.ToString(), -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case Else
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.strSendID + " " + My.Resources.ResourceManager.GetString("EventX" + arrEventFromServer(10).ToString()), 0, dru("Name").ToString(), uintSerialID.ToString(), -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                            End Select
                        End If
                    End If

                ' Response 105 uses the short layout: controller ID in bytes 2..5 and status in
                ' byte 6. Status 11 carries the hardware type in byte 7 and the version in bytes 8
                ' and 9. No operator is recorded.
                Case 105
                    Dim intControllerID As Integer = 0
                    intControllerID = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    If dr IsNot Nothing Then
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            ' Only status 0 and status 11 produce a row. Other statuses are
                            ' ignored.
                            Select Case arrEventFromServer(6)
                                Case 0
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.NoResponse, 0, "", "", -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case 11
                                    Dim strControllerHWType As String
                                    ' Only type code 10 is mapped, to the first entry of
                                    ' glistControllerTypes. Every other code prints "???".
                                    Select Case arrEventFromServer(7)
                                        Case 10
                                            strControllerHWType = glistControllerTypes(0).Name
                                        Case Else
                                            strControllerHWType = "???"
                                    End Select
                                    ' The version is printed as major.minor from two raw bytes.
                                    ' For example, bytes 8 and 9 = 2 and 15 give "2.15".
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.Type + ": " + strControllerHWType + " " + My.Resources.Version + ": " + arrEventFromServer(8).ToString() + "." + arrEventFromServer(9).ToString(), 0, "", "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)

                            End Select
                        End If
                    End If

                ' Response 106 uses the short layout. Status byte 6 is 0 for a failed read, 1 for
                ' an online report with an "EventX" detail in byte 7, and 60 or 64 for
                ' configuration dumps.
                Case 106
                    Dim intControllerID As Integer = 0
                    intControllerID = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim dr As DataRow = gdtControlers.Rows.Find(intControllerID)
                    If dr IsNot Nothing Then
                        If Not glistHideControllers.Contains(dr("RedBr")) Then
                            Select Case arrEventFromServer(6)
                                Case 0
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.DeviceReadAborted, 0, "", "", -1015680, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                Case 1
                                    subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), My.Resources.DeviceOnline + ": " + My.Resources.ResourceManager.GetString("EventX" + arrEventFromServer(7).ToString()), 0, "", "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)

                                ' Status 60: bytes 7..10 hold the number of the first parameter,
                                ' and the next 48 bytes (11..58) hold one value each.
                                Case 60
                                    Dim intEWSparam As Integer = BitConverter.ToInt32(arrEventFromServer, 7)
                                    ' Each value becomes its own row labelled with its parameter
                                    ' number and the "EWSConfig"+number resource. For example, a
                                    ' start of 100 gives rows for parameters 100..147, with values
                                    ' taken from bytes 11..58.
                                    For i = 0 To 47
                                        subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), (intEWSparam + i).ToString() + " " + My.Resources.ResourceManager.GetString("EWSConfig" + (intEWSparam + i).ToString()) + ": " + arrEventFromServer(i + 11).ToString(), 0, "", "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                    Next

                                ' Status 64 has fixed numbering: 52 values from bytes 7..58 are
                                ' reported as parameters 936..987.
                                Case 64 'Configurations Expanded
                                    For i = 10 To 61
                                        ' The loop index is offset both ways. For i = 10, the row
                                        ' is parameter 10+926 = 936 with its value from byte 10-3
                                        ' = 7. The last row, i = 61, is parameter 987 from byte
                                        ' 58.
                                        subAddEventToTable(Now, My.Resources.Controller + ": " & dr("Name").ToString(), (i + 926).ToString() + " " + My.Resources.ResourceManager.GetString("EWSConfig" + (i + 926).ToString()) + ": " + arrEventFromServer(i - 3).ToString(),
                                        0, "", "", -32, -16777216, My.Resources.Portal + ": " + dr("PortalName").ToString(), 0, Nothing, 0)
                                    Next

                            End Select
                        End If
                    End If

                ' Door commands 107, 108 and 109 share one layout: door ID in bytes 6..9, status
                ' in byte 10, and in byte 11 a flag that is 0 for the request echo and 1 for the
                ' device's response.
                Case 107, 108, 109
                    Dim intDoorID As Integer
                    intDoorID = BitConverter.ToInt32(arrEventFromServer, 6)
                    ' The door row supplies the owning controller ID. The door is dropped if
                    ' either the door or its controller is missing.
                    Dim drd As DataRow = gdtDoors.Rows.Find(intDoorID)
                    If drd IsNot Nothing Then
                        Dim drc As DataRow = gdtControlers.Rows.Find(CInt(drd("Controller")))
                        If drc IsNot Nothing Then
                            ' Door hiding is checked against the door ID from the packet itself.
                            If Not glistHideDoors.Contains(intDoorID) Then
                                Select Case arrEventFromServer(11)
                                    Case 0 'Request Event 
                                        Dim strRequest As String = ""
                                        ' The original command code in byte 1 chooses the request
                                        ' text. This inner Select repeats the outer case values,
                                        ' so strRequest stays "" only if the two ever disagree.
                                        Select Case arrEventFromServer(1)
                                            Case 107
                                                strRequest = My.Resources.Door_Request_Open
                                            Case 108
                                                strRequest = My.Resources.Door_Request_Lock
                                            Case 109
                                                strRequest = My.Resources.Door_Request_Unlock
                                        End Select
                                        ' The location string has two lines: the portal, then the
                                        ' controller.
                                        subAddEventToTable(Now, My.Resources.Door + ": " & drd("Name").ToString(), strRequest, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + drc("PortalName").ToString() + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                    Case 1 'Response
                                        Select Case arrEventFromServer(10)
                                            Case 0
                                                subAddEventToTable(Now, My.Resources.Door + ": " & drd("Name").ToString(), My.Resources.NoResponse, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.Portal + ": " + drc("PortalName").ToString() + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                            Case Else
                                                subAddEventToTable(Now, My.Resources.Door + ": " & drd("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" + arrEventFromServer(10).ToString()), 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + drc("PortalName").ToString() + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                        End Select
                                End Select
                            End If
                        End If
                    End If


                ' Output commands 110, 111 and 112 follow the door layout exactly. They use gdtFO
                ' for the output row, glistHideOutputs keyed on the output ID, and
                ' Output_Request_* texts for the request echo.
                Case 110, 111, 112
                    Dim intOutputID As Integer
                    intOutputID = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drf As DataRow = gdtFO.Rows.Find(intOutputID)
                    If drf IsNot Nothing Then
                        Dim drc As DataRow = gdtControlers.Rows.Find(CInt(drf("Controller")))
                        If drc IsNot Nothing Then
                            If Not glistHideOutputs.Contains(intOutputID) Then
                                Select Case arrEventFromServer(11)
                                    Case 0 'Request Event 
                                        Dim strRequest As String = ""
                                        Select Case arrEventFromServer(1)
                                            Case 110
                                                strRequest = My.Resources.Output_Request_Activate
                                            Case 111
                                                strRequest = My.Resources.Output_Request_Disable
                                            Case 112
                                                strRequest = My.Resources.Output_Request_Enable
                                        End Select
                                        subAddEventToTable(Now, My.Resources.Outputs + ": " & drf("Name").ToString(), strRequest, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + drc("PortalName").ToString() + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                    Case 1 'Response
                                        Select Case arrEventFromServer(10)
                                            Case 0
                                                subAddEventToTable(Now, My.Resources.Outputs + ": " & drf("Name").ToString(), My.Resources.NoResponse, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, My.Resources.Portal + ": " + drc("PortalName").ToString() + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                            Case Else
                                                subAddEventToTable(Now, My.Resources.Outputs + ": " & drf("Name").ToString(), My.Resources.ResourceManager.GetString("EventX" + arrEventFromServer(10).ToString()), 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, My.Resources.Portal + ": " + drc("PortalName").ToString() + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                        End Select
                                End Select
                            End If
                        End If
                    End If


                ' Response 113 reports a reader's type and version in the short layout: reader ID
                ' in bytes 2..5 and status in byte 6. Readers are not checked against
                ' glistHideReaders in this case.
                Case 113
                    Dim intReaderID As Integer
                    intReaderID = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim drr As DataRow = gdtReaders.Rows.Find(intReaderID)
                    If Not IsNothing(drr) Then
                        Dim drc As DataRow = gdtControlers.Rows.Find(CInt(drr("Controller")))
                        If Not IsNothing(drc) Then
                            ' gintPortal and gintPortalConfig are shared fields. gintPortal is set
                            ' from the controller row before FindIndex runs with
                            ' FindPortalBy_RedBr. A result of -1 (no match) suppresses the row,
                            ' because glistPortals is indexed with it below.
                            gintPortal = drc("Portal")
                            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                            If gintPortalConfig >= 0 Then
                                Select Case arrEventFromServer(6)
                                    Case 0
                                        subAddEventToTable(Now, My.Resources.Reader + ": " + drr("Name").ToString(), My.Resources.NoResponse, 0, "", "", -1015680, -16777216, My.Resources.Portal + ": " + glistPortals(gintPortalConfig).Name + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                    Case 11
                                        gstrCommand = My.Resources.Unknown
                                        ' The reader type code in byte 7 is matched against the
                                        ' Pcode column of gdtRType. If no row matches, gstrCommand
                                        ' keeps the Unknown text; otherwise the first match's Name
                                        ' is used.
                                        If gdtRType.Select("Pcode = " + arrEventFromServer(7).ToString()).Count > 0 Then
                                            gstrCommand = gdtRType.Select("Pcode = " + arrEventFromServer(7).ToString()).First()("Name").ToString()
                                        End If
                                        subAddEventToTable(Now, My.Resources.Reader + ": " + drr("Name").ToString(), My.Resources.Type + ": " + gstrCommand + vbNewLine + My.Resources.Version + ": " + arrEventFromServer(8).ToString() + "." + arrEventFromServer(9).ToString(), 0, "", "", -32, -16777216, My.Resources.Portal + ": " + glistPortals(gintPortalConfig).Name + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                End Select
                            End If
                        End If
                    End If

                ' Response 114 dumps a reader's settings, one event row per setting, all sharing
                ' the same event and location strings. Hide lists are not consulted here.
                Case 114
                    Dim intReaderID As Integer
                    intReaderID = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim drr As DataRow = gdtReaders.Rows.Find(intReaderID)
                    If Not IsNothing(drr) Then
                        Dim drc As DataRow = gdtControlers.Rows.Find(CInt(drr("Controller")))
                        If Not IsNothing(drc) Then
                            gintPortal = drc("Portal")
                            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                            If gintPortalConfig >= 0 Then
                                Dim strEvent = My.Resources.Reader + ": " + drr("Name").ToString()
                                Dim strLocationt = My.Resources.Portal + ": " + glistPortals(gintPortalConfig).Name + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString()
                                ' The device ID shown comes from the reader's stored Serial
                                ' column, not from the packet.
                                subAddEventToTable(Now, strEvent, My.Resources.DeviceID + ": " + drr("Serial").ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.Keylenght + ": " + arrEventFromServer(6).ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.BuzzerLevel + ": " + arrEventFromServer(7).ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                ' For readers whose Type is 10, 96 is added to the mode byte
                                ' before the resource lookup, so byte 8 = 1 reads "EntryMode97".
                                ' Other reader types use "EntryMode1" directly. Byte plus an
                                ' Integer literal is computed as Integer, so values above 255 do
                                ' not overflow.
                                Select Case CInt(drr("Type"))
                                    Case 10
                                        subAddEventToTable(Now, strEvent, My.Resources.SecurityMode + ": " + My.Resources.ResourceManager.GetString("EntryMode" + (arrEventFromServer(8) + 96).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                    Case Else
                                        subAddEventToTable(Now, strEvent, My.Resources.SecurityMode + ": " + My.Resources.ResourceManager.GetString("EntryMode" + arrEventFromServer(8).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                End Select
                                ' Each "Suprema..." resource key is the prefix plus the raw byte
                                ' value, for example byte 9 = 2 gives "SupremaSensorType2". An
                                ' unknown value prints an empty text after the label.
                                subAddEventToTable(Now, strEvent, My.Resources.SensorType + ": " + My.Resources.ResourceManager.GetString("SupremaSensorType" + arrEventFromServer(9).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.AutoResponse + ": " + My.Resources.ResourceManager.GetString("SupremaAutoResponse" + arrEventFromServer(10).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.ResponseDelay + ": " + My.Resources.ResourceManager.GetString("SupremaResponseDelay" + arrEventFromServer(11).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.ScanSuccessMsg + ": " + My.Resources.ResourceManager.GetString("SupremaScanSuccessMsg" + arrEventFromServer(12).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.FreeScanMode + ": " + My.Resources.ResourceManager.GetString("SupremaFreeScanMode" + arrEventFromServer(13).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                ' Subtracting 48 turns an ASCII digit byte into its value, for
                                ' example byte 53 ('5') shows 5. The same conversion is used for
                                ' timeout, enroll displacement, free-scan delay and matching
                                ' timeout.
                                subAddEventToTable(Now, strEvent, My.Resources.Sensitivity + ": " + (arrEventFromServer(14) - 48).ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.TimeoutPeriod + ": " + (arrEventFromServer(15) - 48).ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.WatchDog + ": " + My.Resources.ResourceManager.GetString("SupremaWatchDog" + arrEventFromServer(16).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.EnrollDisplacement + ": " + My.Resources.Above + " " + (arrEventFromServer(17) - 48).ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.EnrollMode + ": " + My.Resources.ResourceManager.GetString("SupremaEnrollMode" + arrEventFromServer(18).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.FastMode + ": " + My.Resources.ResourceManager.GetString("SupremaFastMode" + arrEventFromServer(19).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.FreeScanDelay + ": " + (arrEventFromServer(20) - 48).ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.ImageFormat + ": " + My.Resources.ResourceManager.GetString("SupremaImageFormat" + arrEventFromServer(21).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.ImageQuality + ": " + My.Resources.ResourceManager.GetString("SupremaImageQuality" + arrEventFromServer(22).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.LightingCondition + ": " + My.Resources.ResourceManager.GetString("SupremaLightingCondition" + arrEventFromServer(23).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.MatchingTimeout + ": " + (arrEventFromServer(24) - 48).ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.PassWhenEmptyDB + ": " + My.Resources.ResourceManager.GetString("SupremaPassWhenEmptyDB" + arrEventFromServer(25).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.ProvisionalEnroll + ": " + My.Resources.ResourceManager.GetString("SupremaProvisionalEnroll" + arrEventFromServer(26).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.RotateImage + ": " + My.Resources.ResourceManager.GetString("SupremaRotateImage" + arrEventFromServer(27).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.MatchingRotation + ": " + My.Resources.ResourceManager.GetString("SupremaMatchingRotation" + arrEventFromServer(28).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                subAddEventToTable(Now, strEvent, My.Resources.SecurityLevel + ": " + My.Resources.ResourceManager.GetString("SupremaSecurityLevel" + arrEventFromServer(29).ToString()), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                                ' The template size is a little-endian 16-bit value in bytes 30
                                ' and 31. For example, 132 and 1 give 132 + 1*256 = 388. The
                                ' multiplication is done as Integer, so it cannot overflow a byte.
                                subAddEventToTable(Now, strEvent, My.Resources.TemplateSize + ": " + (arrEventFromServer(30) + (arrEventFromServer(31) * 256)).ToString(), 0, "", "", -32, -16777216, strLocationt, 0, Nothing, 0)
                            End If
                        End If
                    End If

                ' Responses 115 and 117 use the short layout and report only no response (status
                ' 0) or success (status 1). Exit Sub returns at once if the reader or its
                ' controller is hidden.
                Case 115, 117
                    Dim intReaderID As Integer
                    intReaderID = BitConverter.ToInt32(arrEventFromServer, 2)
                    ' This check runs before any table lookup and uses the reader ID from the
                    ' packet.
                    If glistHideReaders.Contains(intReaderID) Then Exit Sub
                    Dim drr As DataRow = gdtReaders.Rows.Find(intReaderID)
                    If Not IsNothing(drr) Then
                        Dim intControllerID As Integer
                        intControllerID = drr("Controller")
                        ' The controller hide check here uses the controller ID stored on the
                        ' reader row, while other cases check the controller row's RedBr.
                        If glistHideControllers.Contains(intControllerID) Then Exit Sub
                        Dim drc As DataRow = gdtControlers.Rows.Find(intControllerID)
                        If Not IsNothing(drc) Then
                            gintPortal = drc("Portal")
                            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                            If gintPortalConfig >= 0 Then
                                Select Case arrEventFromServer(6)
                                    Case 0
                                        subAddEventToTable(Now, My.Resources.Reader + ": " + drr("Name").ToString(), My.Resources.NoResponse, 0, "", "", -1015680, -16777216, My.Resources.Portal + ": " + glistPortals(gintPortalConfig).Name + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                    Case 1
                                        subAddEventToTable(Now, My.Resources.Reader + ": " + drr("Name").ToString(), My.Resources.Succes, 0, "", "", -32, -16777216, My.Resources.Portal + ": " + glistPortals(gintPortalConfig).Name + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                End Select
                            End If
                        End If
                    End If


                ' Response 116 reports a calibration result: status 0 is no response and 21 is
                ' CalibrationSaved. Other statuses add nothing.
                Case 116
                    Dim intReaderID As Integer
                    intReaderID = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim drr As DataRow = gdtReaders.Rows.Find(intReaderID)
                    If Not IsNothing(drr) Then
                        Dim drc As DataRow = gdtControlers.Rows.Find(CInt(drr("Controller")))
                        If Not IsNothing(drc) Then
                            gintPortal = drc("Portal")
                            gintPortalConfig = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                            ' Here reader hiding is checked against the reader row's RedBr value,
                            ' and only after the portal lookup succeeds.
                            If gintPortalConfig >= 0 AndAlso Not glistHideReaders.Contains(drr("RedBr")) Then
                                Select Case arrEventFromServer(6)
                                    Case 0
                                        subAddEventToTable(Now, My.Resources.Reader + ": " + drr("Name").ToString(), My.Resources.NoResponse, 0, "", "", -1015680, -16777216, My.Resources.Portal + ": " + glistPortals(gintPortalConfig).Name + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)
                                    Case 21
                                        subAddEventToTable(Now, My.Resources.Reader + ": " + drr("Name").ToString(), My.Resources.CalibrationSaved, 0, "", "", -32, -16777216, My.Resources.Portal + ": " + glistPortals(gintPortalConfig).Name + vbNewLine + My.Resources.Controller + ": " + drc("Name").ToString(), 0, Nothing, 0)

                                End Select
                            End If
                        End If
                    End If

                ' Codes 118 to 130 are matched but have no body, so they leave the event table
                ' unchanged, as an unknown code would.
                Case 118

                Case 119

                Case 120

                Case 121

                Case 122

                Case 123

                Case 124

                Case 125

                Case 126

                Case 127

                Case 128
                Case 129
                Case 130

            End Select
        Catch ex As Exception
            ' Any exception, such as an index past the end of a short packet, is logged as a row.
            ' That row gives this method's name, the exception message, the form name as location
            ' and the "Exception" icon from ilIkoni. It uses different seventh and eighth argument
            ' values from the other rows.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Class
