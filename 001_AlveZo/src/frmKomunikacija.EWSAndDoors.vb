Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Net.Sockets
Imports AlveZo.modVarijabli
Imports System.Text
Imports AlveZo.modDatabase
Imports System.Net.Mail
Imports AlveZo.modFunkcii
Imports AlveZo.modFunkcijiDBTabele
Imports System.Drawing.Imaging
Imports System.Data.DataRowVersion
Imports System.Security.Cryptography.X509Certificates
Imports MaterialSkin
Imports Vlc.DotNet
Imports Vlc.DotNet.Core
Imports Vlc.DotNet.Forms
Imports System.Resources

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    Friend Sub subEWS_ADD(ByRef arrData() As Byte)
        Try
            Dim inIndexIN As Integer = 0
            ' The payload length is a 16-bit little-endian value in bytes 38 and 39. For example,
            ' 0x10 at 38 and 0x01 at 39 give 16 + 256 = 272 bytes.
            inIndexIN = inIndexIN + arrData(38)
            inIndexIN = inIndexIN + (CInt(arrData(39)) << 8)
            Dim arrDE(inIndexIN - 1) As Byte
            ' The serialized controller row starts at offset 40. A stated length longer than the
            ' buffer throws, and the catch below logs it.
            Array.ConstrainedCopy(arrData, 40, arrDE, 0, inIndexIN)
            Dim inPortalIndex As Integer
            Dim strReaderRedBr As String = ""
            Dim drNew As DataRow
            ' The row is deserialized against the gdtControlers schema so it can be added to that
            ' table further down. A Nothing result skips the whole update silently.
            drNew = fnDeSerializeAndDeCompressDATAROW(arrDE, gdtControlers)
            If (Not IsNothing(drNew)) Then
                ' The portal number is put in the shared gintPortal field before the lookup,
                ' because FindPortalBy_RedBr is handed over only as a predicate and receives no
                ' portal value of its own.
                gintPortal = CInt(drNew("Portal"))
                inPortalIndex = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                If (inPortalIndex >= 0) Then
                    ' A portal that was hidden gets its tree node back under "Portals" and leaves
                    ' the hide list, so the controller node added below has a parent to attach to.
                    If (glistHidePortals.Contains(gintPortal)) Then
                        Dim stPortalItem As New stPortal
                        stPortalItem = glistPortals(inPortalIndex)
                        frmMain.tvSystem.Nodes("Portals").Nodes.Add(New TreeNodeHardware(stPortalItem.strRedBr, TreeHardware.PortalNode, 0, stPortalItem.RedBr, stPortalItem.Name))
                        glistHidePortals.Remove(gintPortal)
                    End If

                    Dim x As New stControllerType
                    ' gintCT follows the same pattern as gintPortal: it must hold the controller
                    ' type before FindControllerType_By_RedBr runs in the Find call.
                    gintCT = CInt(drNew("Type"))
                    x = glistControllerTypes.Find(AddressOf FindControllerType_By_RedBr)
                    ' Each array starts with one element and is resized to the type's count only
                    ' when that count is positive. A zero count leaves a one-element array that
                    ' the loops below never touch.
                    Dim inReaders(0) As Integer
                    If (x.Readers > 0) Then ReDim inReaders(x.Readers - 1)
                    Dim inDoors(0) As Integer
                    If (x.Doors > 0) Then ReDim inDoors(x.Doors - 1)
                    Dim inFI(0) As Integer
                    If (x.FI > 0) Then ReDim inFI(x.FI - 1)
                    Dim inFO(0) As Integer
                    If (x.FO > 0) Then ReDim inFO(x.FO - 1)

                    Dim inCount As Integer = 0
                    Dim inCountOffset As Integer = 0

                    ' Each ID is a 4-byte little-endian integer packed from offset 6: all readers
                    ' first, then doors, then inputs, then outputs. Pass intTime adds byte intTime
                    ' of every ID, shifted into place. With 2 readers and 2 doors, reader 1 uses
                    ' bytes 6 to 9, reader 2 uses 10 to 13, door 1 uses 14 to 17 and door 2 uses
                    ' 18 to 21.
                    For intTime = 0 To 3
                        ' The offset restarts at 6 on every pass, so each pass visits the same ID
                        ' slots and picks up the next byte of each.
                        inCountOffset = 6
                        For i = 0 To x.Readers - 1
                            inReaders(i) += CInt(arrData(intTime + inCountOffset)) << (intTime * 8)
                            inCountOffset += 4
                        Next

                        For i = 0 To x.Doors - 1
                            inDoors(i) += CInt(arrData(intTime + inCountOffset)) << (intTime * 8)
                            inCountOffset += 4
                        Next

                        For i = 0 To x.FI - 1
                            inFI(i) += CInt(arrData(intTime + inCountOffset)) << (intTime * 8)
                            inCountOffset += 4
                        Next

                        For i = 0 To x.FO - 1
                            inFO(i) += CInt(arrData(intTime + inCountOffset)) << (intTime * 8)
                            inCountOffset += 4
                        Next
                    Next
                    ' The controller row is added before its child rows are created. The tree code
                    ' below selects those children by the controller's RedBr.
                    gdtControlers.Rows.Add(drNew)

                    ' One reader row is created per reader the type declares, numbered from 1.
                    ' Each reader is tied to the door with the same number and gets the ID decoded
                    ' above.
                    If (x.Readers > 0) Then
                        Dim TD As DataRow
                        For inCount = 1 To x.Readers
                            TD = gdtReaders.NewRow
                            TD.Item("Name") = "R" & inCount.ToString & " - " & drNew("Serial").ToString
                            TD.Item("Controller") = drNew("RedBr")
                            TD.Item("Reader") = inCount
                            TD.Item("Door") = inCount
                            TD.Item("EntryMode") = 1
                            TD.Item("RedBr") = inReaders(inCount - 1)
                            ' Both areas default to the first area found for the controller's
                            ' site. If the site has no areas, the enter and exit areas fall back
                            ' to 1 and 2.
                            Dim drA As DataRow() = gdtAreas.Select("Site = " & drNew("Site").ToString)
                            If drA.Count > 0 Then
                                TD.Item("AreaEnter") = CInt(drA(0)("RedBr"))
                                TD.Item("AreaExit") = CInt(drA(0)("RedBr"))
                            Else
                                TD.Item("AreaEnter") = 1
                                TD.Item("AreaExit") = 2
                            End If
                            TD.Item("Serial") = 111111111
                            TD.Item("FATZ") = 0
                            TD.Item("BypassAPB") = False
                            TD.Item("WType") = 1
                            TD.Item("Type") = 1
                            TD.Item("BuzzerLevel") = 5
                            TD.Item("SendWrongFinger") = False
                            TD.Item("WrongFingerID") = "0000000000"
                            TD.Item("SendWrongKeycode") = False
                            TD.Item("WrongKeycodeID") = "0000000000"
                            TD.Item("ASendWiegand") = False
                            TD.Item("BSendWiegand") = False
                            TD.Item("AID") = "0000000000"
                            TD.Item("BID") = "0000000000"
                            TD.Item("SecurityLevel") = 81
                            TD.Item("APBResetTime") = DateSerial(2010, 1, 1)
                            TD.Item("AccessByTZ") = True
                            TD.Item("AccessDeniedAllowed") = 0
                            TD.Item("DeniedBlockTime") = 0
                            TD.Item("FAByTZ") = True
                            TD.Item("Sensitivity") = 7
                            TD.Item("BackLight") = 50
                            TD.Item("UsersRequired") = 1
                            TD.Item("Camera") = 0
                            TD.Item("ChannelAssigment1") = 1
                            TD.Item("ChannelAssigment2") = 2
                            TD.Item("ChannelAssigment3") = 0
                            TD.Item("ChannelAssigment4") = 0
                            TD.Item("DisplayAddress") = 0
                            TD.Item("DisplaySendCard") = 0
                            TD.Item("DisplayEventCodeExpiry") = 3
                            TD.Item("DisplayCardExpiry") = 3
                            TD.Item("PINLength") = 255

                            gdtReaders.Rows.Add(TD)
                            ' Accepting each row right away leaves it Unchanged, so it is not
                            ' reported as a pending change later.
                            gdtReaders.AcceptChanges()
                        Next
                    End If

                    ' Door rows are created in the same way, one per declared door, numbered from
                    ' 1 and carrying the decoded door IDs.
                    If (x.Doors > 0) Then
                        Dim TD As DataRow
                        For inCount = 1 To x.Doors
                            TD = gdtDoors.NewRow
                            TD.Item("Name") = "D" & inCount.ToString & " - " & drNew("Serial").ToString
                            TD.Item("Controller") = drNew("RedBr")
                            TD.Item("Door") = inCount
                            TD.Item("RedBr") = inDoors(inCount - 1)
                            TD.Item("Type") = 0
                            TD.Item("LockTime") = 3
                            TD.Item("FreeOut") = 0
                            TD.Item("AjarFO") = 0
                            TD.Item("AlarmFO") = 0
                            TD.Item("AjarTime") = 15
                            TD.Item("AlarmTime") = 2
                            TD.Item("SensorNC") = True
                            TD.Item("ForcedFO") = 0
                            TD.Item("EnableSensor") = False
                            TD.Item("Enable") = True
                            TD.Item("FATZ") = 0
                            TD.Item("EnableTZ") = 0
                            TD.Item("DisableByFI") = 0
                            TD.Item("PBNC") = False
                            TD.Item("PBFO") = 0
                            TD.Item("PBEnableByTZ") = 1
                            TD.Item("PBEnable") = True
                            TD.Item("PBEnabledByTZ") = False
                            TD.Item("DREnabledByTZ") = False
                            TD.Item("ResetAlarmOutByDS") = False

                            TD.Item("Camera") = 0

                            gdtDoors.Rows.Add(TD)
                            gdtDoors.AcceptChanges()
                        Next
                    End If

                    ' Input rows link input N to output N by default and start with no door and no
                    ' delay.
                    If (x.FI > 0) Then
                        Dim TD As DataRow
                        For inCount = 1 To x.FI
                            TD = gdtFI.NewRow
                            TD.Item("Name") = "I" & inCount.ToString & " - " & drNew("Serial").ToString
                            TD.Item("Controller") = drNew("RedBr")
                            TD.Item("FI") = inCount
                            TD.Item("RedBr") = inFI(inCount - 1)
                            TD.Item("NC") = False
                            TD.Item("FO") = inCount
                            TD.Item("EnabledByTZ") = 0
                            TD.Item("Enable") = True
                            TD.Item("Door") = 0
                            TD.Item("Fire") = False
                            TD.Item("EnabledByTZYN") = False
                            TD.Item("Delay") = 0

                            gdtFI.Rows.Add(TD)
                            gdtFI.AcceptChanges()
                        Next
                    End If

                    ' Output rows get the decoded output IDs, numbered from 1 and enabled.
                    If (x.FO > 0) Then
                        Dim TD As DataRow
                        For inCount = 1 To x.FO
                            TD = gdtFO.NewRow
                            TD.Item("Name") = "O" & inCount.ToString & " - " & drNew("Serial").ToString
                            TD.Item("Controller") = drNew("RedBr")
                            TD.Item("FO") = inCount
                            TD.Item("RedBr") = inFO(inCount - 1)
                            TD.Item("Vreme") = 3
                            TD.Item("FATZ") = 0
                            TD.Item("Enable") = True
                            TD.Item("FollowDS") = 0
                            TD.Item("FollowDR") = 0

                            gdtFO.Rows.Add(TD)
                            gdtFO.AcceptChanges()
                        Next
                    End If

                    ' The portal node is found by the portal number's text. The new controller
                    ' node is then fetched back by its RedBr text, so that text acts as the node
                    ' key.
                    Dim tnPortal As TreeNode = frmMain.tvSystem.Nodes("Portals").Nodes(drNew("Portal").ToString)
                    tnPortal.Nodes.Add(New TreeNodeHardware(drNew("RedBr").ToString, TreeHardware.ControllerNode, CInt(drNew("Type")), CInt(drNew("RedBr")), drNew("Name").ToString))
                    tnPortal = tnPortal.Nodes(drNew("RedBr").ToString)

                    ' Door nodes are added before reader and I/O nodes, so they occupy the first
                    ' child positions under the controller.
                    Dim drDoors() As DataRow = gdtDoors.Select("Controller = " & drNew("RedBr").ToString)
                    For Each drDoor In drDoors
                        tnPortal.Nodes.Add(New TreeNodeHardware(drDoor("RedBr").ToString, TreeHardware.DoorNode, CInt(drDoor("Type")), CInt(drDoor("RedBr")), drDoor("Name").ToString))
                    Next

                    Dim drReaders() As DataRow = gdtReaders.Select("Controller = " & drNew("RedBr").ToString)
                    For Each drReader In drReaders
                        ' Readers are placed by index. Door number N is taken as child N-1, which
                        ' holds only while the door nodes were added in door-number order and come
                        ' first.
                        inIndexIN = CInt(drReader("Door")) - 1
                        strReaderRedBr = drReader("RedBr").ToString
                        tnPortal.Nodes(inIndexIN).Nodes.Add(New TreeNodeHardware(strReaderRedBr, TreeHardware.ReaderNode, CInt(drReader("Type")), CInt(drReader("RedBr")), drReader("Name").ToString))
                        ' The Tag holds the reader type as text.
                        tnPortal.Nodes(inIndexIN).Nodes(strReaderRedBr).Tag = drReader("Type").ToString
                    Next

                    If (x.FI > 0) Then
                        ' Inputs get a group node keyed "FI" only when the type has inputs. That
                        ' key is used right after to add each input beneath it.
                        tnPortal.Nodes.Add(New TreeNodeHardware("FI", TreeHardware.InputsNode, 0, 0, My.Resources.Inputs))
                        Dim drFIs() As DataRow = gdtFI.Select("Controller = " & drNew("RedBr").ToString)
                        For Each drFI In drFIs
                            tnPortal.Nodes("FI").Nodes.Add(New TreeNodeHardware(drFI("RedBr").ToString, TreeHardware.RelayNode, 0, CInt(drFI("RedBr")), drFI("Name").ToString))
                        Next
                    End If

                    If (x.FO > 0) Then
                        ' Outputs get a "FO" group node the same way. It is added after the door
                        ' nodes, so the reader index lookup above is unaffected.
                        tnPortal.Nodes.Add(New TreeNodeHardware("FO", TreeHardware.OutputsNode, 0, 0, My.Resources.Outputs))
                        Dim drFOs() As DataRow = gdtFO.Select("Controller = " & drNew("RedBr").ToString)
                        For Each drFO In drFOs
                            tnPortal.Nodes("FO").Nodes.Add(New TreeNodeHardware(drFO("RedBr").ToString, TreeHardware.OutputNode, 0, CInt(drFO("RedBr")), drFO("Name").ToString))
                        Next

                    End If

                    ' The controller is fetched through the full key path (portal, then RedBr) and
                    ' expanded, so its doors, readers and I/O become visible.
                    frmMain.tvSystem.Nodes("Portals").Nodes(drNew("Portal").ToString).Nodes(drNew("RedBr").ToString).ExpandAll()

                    ' The event log records the operator who sent the command to the server,
                    ' together with the portal name found earlier.
                    subAddEventToTable(Now, My.Resources.Controller & ": " & drNew("Name").ToString, My.Resources.ServerMessage_2001, 0, gstrClientWhoSentCommandToServer_Operator, "", LogType.Information_Not_Important, -16777216, My.Resources.Portal & ": " & glistPortals(inPortalIndex).Name, 0, Nothing, 0)
                End If
            End If
        Catch ex As Exception
            ' Any failure, including a short buffer or a missing tree node, is logged under this
            ' method's name and not rethrown. Rows added before the failure stay in the tables.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Friend Sub subEWS_CHANGE(ByRef arrData() As Byte)
        Try
            ' The length here sits in bytes 6 and 7 (low byte first), and the serialized row
            ' begins at offset 8.
            Dim inIndexIN As Integer = arrData(6)
            inIndexIN += (CInt(arrData(7)) << 8)
            Dim arrDE(inIndexIN - 1) As Byte
            Array.ConstrainedCopy(arrData, 8, arrDE, 0, inIndexIN)

            Dim drNew As DataRow
            drNew = fnDeSerializeAndDeCompressDATAROW(arrDE, gdtControlers)
            If (Not IsNothing(drNew)) Then
                ' Rows.Find needs the table's primary key, and the stored controller is looked up
                ' by its RedBr. An unknown controller is ignored.
                Dim dr = gdtControlers.Rows.Find(CInt(drNew("RedBr")))
                If (Not IsNothing(dr)) Then
                    ' gintPortal keeps the portal the controller had before the update. Below it
                    ' is compared with the row and also serves the portal lookup.
                    gintPortal = CInt(dr("Portal"))
                    Dim inPortalIndex = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                    If (inPortalIndex >= 0) Then
                        ' The portal comparison below can only differ if this call has brought dr
                        ' up to date from drNew. gintPortal still holds the portal read before the
                        ' call.
                        If (fnHasChangesInDATAROW_GetChanges(dr, drNew)) Then
                            If (CInt(dr("Portal")) <> gintPortal) Then
                                ' inTemp keeps the old portal number so the node can be found
                                ' under its old parent after gintPortal is switched to the new
                                ' one.
                                Dim inTemp = gintPortal
                                gintPortal = CInt(dr("Portal"))
                                inPortalIndex = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                                ' Hidden controllers have no tree node to move, so only visible
                                ' ones are detached and re-added under the new portal node.
                                If (inPortalIndex >= 0 AndAlso Not glistHideControllers.Contains(CInt(dr("RedBr")))) Then
                                    Dim tn = CType(frmMain.tvSystem.Nodes("Portals").Nodes(inTemp.ToString).Nodes(dr("RedBr").ToString), TreeNodeHardware)
                                    tn.Remove()
                                    frmMain.tvSystem.Nodes("Portals").Nodes(gintPortal.ToString).Nodes.Add(tn)
                                End If
                            End If

                            If (Not glistHideControllers.Contains(CInt(dr("RedBr")))) Then
                                ' The node is reached through the row's current portal, so this
                                ' rename relies on the move above having been done first.
                                frmMain.tvSystem.Nodes("Portals").Nodes(dr("Portal").ToString).Nodes(dr("RedBr").ToString).Text = dr("Name").ToString
                                subAddEventToTable(Now, My.Resources.Controller & ": " & dr("Name").ToString, My.Resources.ServerMessage_2002, 0, gstrClientWhoSentCommandToServer_Operator, "", LogType.Information_Not_Important, -16777216, My.Resources.Portal & ": " & glistPortals(inPortalIndex).Name, 0, Nothing, 0)
                                subEditToolstripButtonText(TreeHardware.ControllerNode, CInt(dr("RedBr")), dr("Name").ToString)
                            End If
                        End If
                    End If
                    ' AcceptChanges runs whenever the stored row exists, even when the portal
                    ' lookup failed or nothing changed. This leaves the row Unchanged either way.
                    dr.AcceptChanges()
                End If
            End If
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub subObrabotiDoor()
        Try
            ' Byte 1 holds the command code. Code 2 is a door change, and every other code is
            ' treated as a server error message.
            Select Case arrEventFromServer(1)
                Case 2 'Change
                    ' The same layout as the controller change applies: the length is in bytes 6
                    ' and 7, and the row starts at offset 8. inDataRowSize is a shared field, not
                    ' a local.
                    inDataRowSize = arrEventFromServer(6)
                    inDataRowSize = inDataRowSize + (CInt(arrEventFromServer(7)) << 8)
                    Dim arrDE(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrDE, 0, inDataRowSize)
                    Dim drNew As DataRow
                    drNew = fnDeSerializeAndDeCompressDATAROW(arrDE, gdtDoors)
                    If (Not IsNothing(drNew)) Then
                        Dim dr = gdtDoors.Rows.Find(CInt(drNew("RedBr")))
                        If (Not IsNothing(dr)) Then
                            If (fnHasChangesInDATAROW_GetChanges(dr, drNew)) Then
                                Dim drController As DataRow = gdtControlers.Rows.Find(CInt(dr("Controller")))
                                If (Not IsNothing(drController)) Then
                                    If (Not glistHideDoors.Contains(CInt(dr("RedBr")))) Then
                                        ' The tree is refreshed only if the incoming row carries a
                                        ' Name or Type value. The text itself is then taken from
                                        ' the stored row dr.
                                        If (Not IsDBNull(drNew("Name")) OrElse Not IsDBNull(drNew("Type"))) Then
                                            ' The door node is reached by key path: "Portals",
                                            ' then the controller's portal, then the controller
                                            ' RedBr, then the door RedBr.
                                            Dim tnDoor = CType(frmMain.tvSystem.Nodes("Portals").Nodes(drController("Portal").ToString).Nodes(drController("RedBr").ToString).Nodes(dr("RedBr").ToString), TreeNodeHardware)
                                            tnDoor.Text = dr("Name").ToString
                                            ' The image key joins "Door" with the type, so a door
                                            ' of type 2 shows image "Door2".
                                            tnDoor.ImageKey = "Door" & dr("Type").ToString
                                            tnDoor.SelectedImageKey = "Door" & dr("Type").ToString
                                            ' Disabled doors are shown with a light gray
                                            ' background, and enabled doors with white.
                                            If (CBool(dr("Enable"))) Then
                                                tnDoor.BackColor = Color.White
                                            Else
                                                tnDoor.BackColor = Color.LightGray
                                            End If
                                        End If
                                        subAddEventToTable(Now, My.Resources.Door & ": " & dr("Name").ToString, My.Resources.ServerMessage_3002, 0, gstrClientWhoSentCommandToServer_Operator, "", LogType.Information_Not_Important, -16777216, My.Resources.Portal & ": " & drController("PortalName").ToString & vbNewLine & My.Resources.Controller & ": " & drController("Name").ToString, 0, Nothing, 0)
                                        subEditToolstripButtonText(TreeHardware.DoorNode, CInt(dr("RedBr")), dr("Name").ToString)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Case Else
                    ' Only the client that sent the command sees the error. The text comes from
                    ' resource "ServerMessage_3" followed by the code, so code 5 reads key
                    ' "ServerMessage_35".
                    If (gintClientWhoSentCommandToServer = gintLogin) Then
                        Dim frmNot As frmNotification = New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_3" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        frmNot.Show()
                    End If
            End Select
            ' The whole door table is accepted after every command, clearing any pending changes
            ' whatever the code was.
            gdtDoors.AcceptChanges()
        Catch ex As Exception
            ' Errors are logged under this method's name and not rethrown.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Class
