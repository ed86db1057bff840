' Handles server events for readers, inputs, outputs and sites by decoding the shared byte buffer
' arrEventFromServer, where byte 1 selects the sub-command. Add and Edit packets carry a 16-bit
' little-endian length at bytes 6–7 and a serialized DataRow from byte 8. That row is deserialized
' against the matching global table, matched to the live row by its RedBr key, and mirrored into
' frmMain.tvSystem nodes, toolstrip buttons and the event log through subAddEventToTable. Each
' handler ends with AcceptChanges on its own table, so row changes made while handling the event
' are committed, and any exception is logged instead of propagating.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Management
Imports System.Net.Sockets
Imports System.Windows.Forms.ToolStripItem
Imports DesktopReader
Imports Newtonsoft.Json
Imports System.Runtime.Serialization.Formatters.Binary
Imports Vlc.DotNet.Forms

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form


#Region "Prikaz evenata od Reader-i"
    ''' <summary>
    ''' Dispatches reader events by the sub-command in byte 1. The integer ids read from the packet
    ''' are RedBr keys used to find rows in gdtReaders, gdtControlers and glistPortals. Readers
    ''' listed in glistHideReaders are skipped for display and logging, but gdtReaders.AcceptChanges
    ''' still runs afterwards.
    ''' </summary>
    Public Sub subObrabotiReader()
        Try
            Dim intPortal As Integer

            Select Case arrEventFromServer(1)
                Case Is = 2      'Edit
                    ' Payload length is little-endian across bytes 6 and 7: for example byte 6 =
                    ' 44 and byte 7 = 1 give 44 + (1 << 8) = 300 bytes. inDataRowSize is a shared
                    ' member rather than a local, so it keeps the last size decoded by any
                    ' handler.
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim buPacket(inDataRowSize - 1) As Byte
                    ' ConstrainedCopy throws if the buffer holds fewer than inDataRowSize bytes
                    ' after offset 8; the Catch at the end of the method then logs the error and
                    ' nothing is updated.
                    Array.ConstrainedCopy(arrEventFromServer, 8, buPacket, 0, inDataRowSize)
                    Dim drEditDataRow As DataRow = fnDeSerializeAndDeCompressDATAROW(buPacket, gdtReaders)
                    If Not IsNothing(drEditDataRow) Then
                        Dim drActualDataRow As DataRow = gdtReaders.Rows.Find(CInt(drEditDataRow("RedBr")))
                        If Not IsNothing(drActualDataRow) Then
                            ' The door number is captured before the change check so it can be
                            ' compared with the row's Door value afterwards; a difference there is
                            ' how a move of the reader to another door is detected.
                            Dim bConnection As Integer = drActualDataRow("Door")
                            ' Everything below runs only when the incoming row differs from the
                            ' stored one; the code after this point reads Name, Type and Door from
                            ' drActualDataRow, not from the edited copy.
                            If fnHasChangesInDATAROW_GetChanges(drActualDataRow, drEditDataRow) Then
                                Dim drController = gdtControlers.Rows.Find(CInt(drActualDataRow("Controller")))
                                If Not IsNothing(drController) Then
                                    ' The door row is looked up by controller RedBr plus the
                                    ' reader's old door number, because the reader's tree node
                                    ' still sits under that door's node.
                                    Dim drDoor As DataRow = gdtDoors.Select("Controller = " & drController("RedBr").ToString & " And Door = " & bConnection.ToString).FirstOrDefault
                                    If Not IsNothing(drDoor) Then
                                        If Not glistHideReaders.Contains(drActualDataRow("RedBr")) Then
                                            ' The node is re-labelled when either Name or Type was
                                            ' sent. DBNull in the edit row means that field was
                                            ' not part of the edit.
                                            If Not IsDBNull(drEditDataRow("Name")) OrElse Not IsDBNull(drEditDataRow("Type")) Then
                                                'Update Nodes nameing
                                                Dim tnUpdateNode As TreeNodeHardware = frmMain.tvSystem.Nodes("Portals").Nodes(drController("Portal").ToString).Nodes(drController("RedBr").ToString).Nodes(drDoor("RedBr").ToString).Nodes(drActualDataRow("RedBr").ToString)
                                                tnUpdateNode.Text = drActualDataRow("Name").ToString
                                                ' Image keys are built as "Reader" plus the type
                                                ' value, so type 2 selects the "Reader2" image; the
                                                ' same type is kept in Tag and NodeSubtype.
                                                tnUpdateNode.ImageKey = "Reader" & drActualDataRow("Type").ToString
                                                tnUpdateNode.SelectedImageKey = "Reader" & drActualDataRow("Type").ToString
                                                tnUpdateNode.Tag = drActualDataRow("Type").ToString
                                                tnUpdateNode.NodeSubtype = CInt(tnUpdateNode.Tag)
                                                subEditToolstripButtonTextImageSubtype(TreeHardware.ReaderNode, drActualDataRow("RedBr"), tnUpdateNode.Text)
                                            End If
                                            ' When the door changed, the node is found under the
                                            ' old door first and only then is drDoor re-queried
                                            ' with the new door number. If no row matches the new
                                            ' door, the node stays where it was.
                                            If bConnection <> CInt(drActualDataRow("Door")) Then
                                                Dim tnUpdateNode As TreeNodeHardware = frmMain.tvSystem.Nodes("Portals").Nodes(drController("Portal").ToString).Nodes(drController("RedBr").ToString).Nodes(drDoor("RedBr").ToString).Nodes(drActualDataRow("RedBr").ToString)
                                                drDoor = gdtDoors.Select("Controller = " & drController("RedBr").ToString & " And Door = " & drActualDataRow("Door").ToString).FirstOrDefault
                                                If Not IsNothing(drDoor) Then
                                                        ' The node is detached and re-attached rather than
                                                        ' copied, so its text, image and tag set above move
                                                        ' with it.
                                                        tnUpdateNode.Remove()
                                                        frmMain.tvSystem.Nodes("Portals").Nodes(drController("Portal").ToString).Nodes(drController("RedBr").ToString).Nodes(drDoor("RedBr").ToString).Nodes.Add(tnUpdateNode)
                                                    End If
                                            End If
                                            ' gintPortal is set immediately before each
                                            ' FindPortalBy_RedBr lookup throughout this file; keep
                                            ' the assignment and the lookup together in this
                                            ' order.
                                            gintPortal = drController("Portal")
                                            ' Math.Max turns a not-found result of -1 into index
                                            ' 0, so the log falls back to the first portal. If
                                            ' glistPortals is empty, the index access throws and
                                            ' the Catch logs it.
                                            intPortal = Math.Max(glistPortals.FindIndex(AddressOf FindPortalBy_RedBr), 0)
                                            subAddEventToTable(Now, My.Resources.Reader & ": " & drActualDataRow("Name").ToString, My.Resources.ServerMessage_4002, 0, gstrClientWhoSentCommandToServer_Operator, , , , My.Resources.Portal & ": " & glistPortals(intPortal).Name & vbNewLine & My.Resources.Controller & ": " & drController("Name").ToString)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Case Is = 48 'Search
                    subObrabotiSearchDevices()
                Case Is = 49 'List All Readers
                    ' An id of 0 at offset 6 means a list of all readers. Any other value is a
                    ' single reader's RedBr whose enrolled-finger count follows at offset 10.
                    Dim inController As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    If inController = 0 Then
                        Dim frm = frmReadersMemory
                        ' The grid is filled only while frmReadersMemory is open and still showing
                        ' its timeout label. Setting the label's Tag to "Stopped" marks the wait
                        ' as answered.
                        If frm.Visible AndAlso frm.lblTimeOut.Visible Then
                            frm.lblTimeOut.Tag = "Stopped"
                            frm.dgvReaders.Rows.Clear()
                            ' The entry count is at offset 10 and entries start at 14, 8 bytes
                            ' each: reader RedBr, then a 32-bit value. For example, entry 1 has
                            ' the reader at 22 and the value at 26.
                            Dim sInDataRowSize As Integer = BitConverter.ToInt32(arrEventFromServer, 10)
                            Dim intReader As Integer = 0
                            For sCounter As Integer = 0 To sInDataRowSize - 1
                                intReader = BitConverter.ToInt32(arrEventFromServer, sCounter * 8 + 14)
                                If Not glistHideReaders.Contains(intReader) Then
                                    Dim drReader As DataRow = gdtReaders.Rows.Find(intReader)
                                    If Not IsNothing(drReader) Then
                                        Dim drController = gdtControlers.Rows.Find(CInt(drReader("Controller")))
                                        If Not IsNothing(drController) Then
                                            gintPortal = drController("Portal")
                                            ' intReader is reused from here on to hold the portal
                                            ' index, so the reader id is no longer available after
                                            ' this line.
                                            intReader = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                                            If intReader > -1 Then
                                                ' The second Int32 of the entry is shown in the grid
                                                ' as its decimal text, without conversion.
                                                Dim Moment As String = BitConverter.ToInt32(arrEventFromServer, sCounter * 8 + 18).ToString
                                                frm.dgvReaders.Rows.Add({glistPortals(intReader).Name, drController("Name").ToString, drReader("Name").ToString, Moment})
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        frm = Nothing
                    Else
                        'List_All_Users
                        Dim drReader As DataRow = gdtReaders.Rows.Find(inController)
                        If Not IsNothing(drReader) Then
                            Dim drController = gdtControlers.Rows.Find(CInt(drReader("Controller")))
                            If Not IsNothing(drController) Then
                                gintPortal = drController("Portal")
                                inController = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                                If inController > -1 Then
                                    Dim Moment As Integer = CInt(BitConverter.ToInt32(arrEventFromServer, 10))
                                    ' Integer.MaxValue is the marker for a reader that did not
                                    ' answer; it is logged with a light-coral background instead
                                    ' of a finger count.
                                    If Moment = Integer.MaxValue Then
                                        subAddEventToTable(Now, My.Resources.Reader & ": " & drReader("Name").ToString, My.Resources.NoResponse, 0, , , Color.LightCoral.ToArgb, , My.Resources.Portal & ": " & glistPortals(inController).Name & vbNewLine & My.Resources.Controller & ": " & drController("Name").ToString)
                                    Else
                                        subAddEventToTable(Now, My.Resources.Reader & ": " & drReader("Name").ToString, My.Resources.EnrolledFingers & Moment.ToString, 0, , , , , My.Resources.Portal & ": " & glistPortals(inController).Name & vbNewLine & My.Resources.Controller & ": " & drController("Name").ToString)
                                    End If
                                End If
                            End If
                        End If
                    End If
                ' Both commands share the same layout: reader RedBr at offset 6 and a result byte
                ' at offset 10, where 0 means failure and any other value means success.
                Case Is = 50, 51 '50 - DeleteAllTemplates, 51 - DeleteAllKeycodes
                    Dim inController As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drReader As DataRow = gdtReaders.Rows.Find(inController)
                    If Not IsNothing(drReader) Then
                        Dim drController = gdtControlers.Rows.Find(CInt(drReader("Controller")))
                        If Not IsNothing(drController) Then
                            gintPortal = drController("Portal")
                            inController = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                            If inController > -1 Then
                                If Not glistHideReaders.Contains(drReader("RedBr")) Then
                                    Dim sError As String = ""
                                    ' The inner Select re-reads byte 1 to choose between the
                                    ' template and keycode messages.
                                    Select Case arrEventFromServer(1)
                                        Case Is = 50
                                            If arrEventFromServer(10) = 0 Then
                                                sError = My.Resources.DeleteAllTemplatesFail
                                            Else
                                                sError = My.Resources.AllTemplatesDeleted
                                            End If
                                        Case Is = 51
                                            If arrEventFromServer(10) = 0 Then
                                                sError = My.Resources.AllKeycodesDeleteFail
                                            Else
                                                sError = My.Resources.AllKeycodesDeleted
                                            End If
                                    End Select
                                    subAddEventToTable(Now, My.Resources.Reader & ": " & drReader("Name").ToString, sError, 0, gstrClientWhoSentCommandToServer_Operator, , , , My.Resources.Portal & ": " & glistPortals(inController).Name & vbNewLine & My.Resources.Controller & ": " & drController("Name").ToString)
                                End If
                            End If
                        End If
                    End If
                ' Reader RedBr is at offset 6; the event only logs that all users were uploaded,
                ' and the packet carries no result byte that is read here.
                Case Is = 52 'UploadAllUsers
                    Dim intReader As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drReader As DataRow = gdtReaders.Rows.Find(intReader)
                    If Not IsNothing(drReader) Then
                        Dim drController = gdtControlers.Rows.Find(CInt(drReader("Controller")))
                        If Not IsNothing(drController) Then
                            gintPortal = drController("Portal")
                            intReader = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                            If intReader > -1 Then
                                If Not glistHideReaders.Contains(drReader("RedBr")) Then
                                    subAddEventToTable(Now, My.Resources.Reader & ": " & drReader("Name").ToString, My.Resources.UploadAllUsersToReader, 0, gstrClientWhoSentCommandToServer_Operator, , , , My.Resources.Portal & ": " & glistPortals(intReader).Name & vbNewLine & My.Resources.Controller & ": " & drController("Name").ToString)
                                End If
                            End If
                        End If
                    End If
                Case Is = 56 'DeleteExpiredUsers
                    ' This packet uses a different layout from the others: reader RedBr at offset
                    ' 3 and a result code at byte 2.
                    Dim intReader As Integer = BitConverter.ToInt32(arrEventFromServer, 3)
                    Dim drReader As DataRow = gdtReaders.Rows.Find(intReader)
                    If Not IsNothing(drReader) Then
                        Dim drController = gdtControlers.Rows.Find(CInt(drReader("Controller")))
                        If Not IsNothing(drController) Then
                            gintPortal = drController("Portal")
                            intReader = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
                            If intReader > -1 Then
                                If Not glistHideReaders.Contains(drReader("RedBr")) Then
                                    ' The result text is looked up by building a resource key, for
                                    ' example code 1 gives "Result_1". An unknown code yields
                                    ' Nothing and the message ends after the dash.
                                    subAddEventToTable(Now, My.Resources.Reader & ": " & drReader("Name").ToString, My.Resources.DeleteExpiredUsers & " - " & My.Resources.ResourceManager.GetString("Result_" & arrEventFromServer(2).ToString), 0, gstrClientWhoSentCommandToServer_Operator, , , , My.Resources.Portal & ": " & glistPortals(intReader).Name & vbNewLine & My.Resources.Controller & ": " & drController("Name").ToString)
                                End If
                            End If
                        End If
                    End If
                ' Unhandled sub-commands get their text from key "ServerMessage_4" plus the
                ' sub-command, for example 7 gives "ServerMessage_47". The popup appears only when
                ' this client's login sent the command.
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_4" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False)
                        frmNotification.Show()
                    End If
            End Select
            ' Commits pending changes so that the next edit event compares against the updated
            ' rows.
            gdtReaders.AcceptChanges()
        Catch ex As Exception
            ' Exceptions are shown in the event table with the method name and an exception icon
            ' rather than being rethrown.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, , , Color.MediumVioletRed.ToArgb, Color.White.ToArgb, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))
        End Try
    End Sub
#End Region

#Region "Prikaz evenata od Inputs"
    ''' <summary>
    ''' Handles input events. Only Edit is processed: the row is matched in gdtFI and its tree node
    ''' under the controller's "FI" branch is renamed.
    ''' </summary>
    Public Sub subObrabotiInput()
        Try
            Select Case arrEventFromServer(1)
                Case Is = 2 'Edit
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim buPacket(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, buPacket, 0, inDataRowSize)
                    ' The packet is deserialized against gdtFI so that its columns line up with
                    ' the stored input rows.
                    Dim drEditDataRow As DataRow = fnDeSerializeAndDeCompressDATAROW(buPacket, gdtFI)
                    If Not IsNothing(drEditDataRow) Then
                        Dim drActualDataRow As DataRow = gdtFI.Rows.Find(CInt(drEditDataRow("RedBr")))
                        If Not IsNothing(drActualDataRow) Then
                            If fnHasChangesInDATAROW_GetChanges(drActualDataRow, drEditDataRow) Then
                                Dim drController = gdtControlers.Rows.Find(CInt(drActualDataRow("Controller")))
                                If Not IsNothing(drController) Then
                                    ' Hidden inputs still go through the change check, and their
                                    ' row is still committed by AcceptChanges below, but the tree,
                                    ' log and toolstrip are not touched.
                                    If Not glistHideInputs.Contains(drActualDataRow("RedBr")) Then
                                        If Not IsDBNull(drEditDataRow("Name")) Then
                                            'Update Nodes nameing
                                            frmMain.tvSystem.Nodes("Portals").Nodes(drController("Portal").ToString).Nodes(drController("RedBr").ToString).Nodes("FI").Nodes(drActualDataRow("RedBr").ToString).Text = drActualDataRow("Name").ToString
                                        End If
                                        ' This is logged on every detected change, even when only
                                        ' fields other than Name changed.
                                        subAddEventToTable(Now, My.Resources.Inputs & ": " & drActualDataRow("Name").ToString, My.Resources.ServerMessage_5002, 0, gstrClientWhoSentCommandToServer_Operator)
                                        ' Updates the toolstrip button registered under
                                        ' TreeHardware.RelayNode with this RedBr to show the
                                        ' current name.
                                        subEditToolstripButtonText(TreeHardware.RelayNode, drActualDataRow("RedBr"), drActualDataRow("Name").ToString)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' The fallback message key is "ServerMessage_5" plus the sub-command byte.
                        Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_5" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False)
                        frmNotification.Show()
                    End If
            End Select
            gdtFI.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, , , Color.MediumVioletRed.ToArgb, Color.White.ToArgb, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))
        End Try
    End Sub
#End Region

#Region "Prikaz evenata od Outputs"
    ''' <summary>
    ''' Handles output events with the same flow as inputs, using gdtFO, glistHideOutputs and the
    ''' controller's "FO" tree branch.
    ''' </summary>
    Public Sub subObrabotiOutput()
        Try
            Select Case arrEventFromServer(1)
                Case Is = 2 'Edit
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim buPacket(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, buPacket, 0, inDataRowSize)
                    Dim drEditDataRow As DataRow = fnDeSerializeAndDeCompressDATAROW(buPacket, gdtFO)
                    If Not IsNothing(drEditDataRow) Then
                        Dim drActualDataRow As DataRow = gdtFO.Rows.Find(CInt(drEditDataRow("RedBr")))
                        If Not IsNothing(drActualDataRow) Then
                            If fnHasChangesInDATAROW_GetChanges(drActualDataRow, drEditDataRow) Then
                                Dim drController = gdtControlers.Rows.Find(CInt(drActualDataRow("Controller")))
                                If Not IsNothing(drController) Then
                                    ' Hidden outputs skip the tree, log and toolstrip updates, but
                                    ' gdtFO.AcceptChanges below still commits them.
                                    If Not glistHideOutputs.Contains(drActualDataRow("RedBr")) Then
                                        If Not IsDBNull(drEditDataRow("Name")) Then
                                            'Update Nodes nameing
                                            frmMain.tvSystem.Nodes("Portals").Nodes(drController("Portal").ToString).Nodes(drController("RedBr").ToString).Nodes("FO").Nodes(drActualDataRow("RedBr").ToString).Text = drActualDataRow("Name").ToString
                                        End If
                                        ' Logged for any detected change, whether or not Name was
                                        ' part of the edit.
                                        subAddEventToTable(Now, My.Resources.Outputs & ": " & drActualDataRow("Name").ToString, My.Resources.ServerMessage_6002, 0, gstrClientWhoSentCommandToServer_Operator)
                                        subEditToolstripButtonText(TreeHardware.OutputNode, drActualDataRow("RedBr"), drActualDataRow("Name").ToString)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' The fallback message key is "ServerMessage_6" plus the sub-command byte.
                        Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_6" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False)
                        frmNotification.Show()
                    End If

            End Select
            gdtFO.AcceptChanges()

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, , , Color.MediumVioletRed.ToArgb, Color.White.ToArgb, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))
        End Try
    End Sub
#End Region

#Region "Prikaz evenata od Sites"
    ''' <summary>
    ''' Handles site events: add, edit, delete, and status updates for the site map that change each
    ''' site's tree and toolstrip image.
    ''' </summary>
    Private Sub subObrabotiSite()
        Try
            Select Case arrEventFromServer(1)
                Case Is = 1 'Add
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim buPacket(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, buPacket, 0, inDataRowSize)
                    Dim drAddDataRow As DataRow = fnDeSerializeAndDeCompressDATAROW(buPacket, gdtSites)
                    If Not IsNothing(drAddDataRow) Then
                        ' The deserialized row is added directly to gdtSites. Its RedBr becomes
                        ' both the node key and the node id, so later edit, delete and status
                        ' events can find the node by that key.
                        gdtSites.Rows.Add(drAddDataRow)
                        'Add new Site in MainForm
                        Dim tnNode As New TreeNodeHardware(drAddDataRow("RedBr").ToString, TreeHardware.SiteNode, 0, drAddDataRow("RedBr"), drAddDataRow("Name").ToString)
                        frmMain.tvSystem.Nodes("Sites").Nodes.Add(tnNode)
                        subAddEventToTable(Now, My.Resources.Sites & ": " & drAddDataRow("Name").ToString, My.Resources.ServerMessage_50001, 0, gstrClientWhoSentCommandToServer_Operator)
                    End If
                Case Is = 2 'Edit
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)
                    Dim bufPacket(inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, bufPacket, 0, inDataRowSize)

                    ' Values arriving as DBNull in the edited row mean the field was not sent.
                    Dim drEdit As DataRow = fnDeSerializeAndDeCompressDATAROW(bufPacket, gdtSites)
                    If Not IsNothing(drEdit) Then
                        Dim drActualDataRow As DataRow = gdtSites.Rows.Find(CInt(drEdit("RedBr")))
                        If Not IsNothing(drActualDataRow) Then
                            If fnHasChangesInDATAROW_GetChanges(drActualDataRow, drEdit) Then
                                ' Unlike readers, sites log and update the toolstrip only when
                                ' Name was sent; changes to other fields pass silently.
                                If Not IsDBNull(drEdit("Name")) Then
                                    'Update Name in Treeview
                                    frmMain.tvSystem.Nodes("Sites").Nodes(drEdit("RedBr").ToString).Text = drEdit("Name").ToString
                                    subAddEventToTable(Now, My.Resources.Sites & ": " & drEdit("Name").ToString, My.Resources.ServerMessage_50002, 0, gstrClientWhoSentCommandToServer_Operator)
                                    subEditToolstripButtonText(TreeHardware.SiteNode, drEdit("RedBr"), drEdit("Name").ToString)
                                End If
                            End If
                        End If
                    End If
                Case Is = 3  'Delete
                    Dim intSiteRedBr As Integer = 0
                    Dim drDelete As DataRow
                    ' Site id is assembled little-endian from bytes 6–9. For example, bytes 5, 1,
                    ' 0, 0 give 5 + (1 << 8) = 261.
                    For Position As Integer = 0 To 3
                        intSiteRedBr += (CInt(arrEventFromServer(Position + 6)) << (Position * 8))
                    Next
                    drDelete = gdtSites.Rows.Find(intSiteRedBr)
                    If Not drDelete Is Nothing Then
                        ' Nodes(key) returns Nothing for a missing key, and Remove then throws
                        ' into the Catch, so the row is left undeleted.
                        frmMain.tvSystem.Nodes("Sites").Nodes(intSiteRedBr.ToString).Remove()
                        ' Name is read before Delete because reading a field of a row marked
                        ' Deleted throws. The row itself is removed from the table by
                        ' AcceptChanges at the end.
                        subAddEventToTable(Now, My.Resources.Sites & ": " & drDelete("Name").ToString, My.Resources.ServerMessage_50003, 0, gstrClientWhoSentCommandToServer_Operator)
                        drDelete.Delete()
                        subDeleteToolstripButton(TreeHardware.SiteNode, intSiteRedBr)
                    End If
                Case Is = 90 ' SiteMap alarm


                    ' Record count is at offset 2, and each record is 5 bytes from offset 6: Int32
                    ' site RedBr, then one status byte. For example, record 2 has its id at 16 and
                    ' its status at 20.
                    For intCounter As Integer = 0 To BitConverter.ToInt32(arrEventFromServer, 2) - 1
                        Dim strSiteRedBr As String = BitConverter.ToInt32(arrEventFromServer, 6 + (intCounter * 5)).ToString
                        Dim strImage As String = "Site"
                        ' Status values above 250 select the "Fire" image; all other values
                        ' restore the normal "Site" image, so every reported site is reset each
                        ' time.
                        If arrEventFromServer(10 + (intCounter * 5)) > 250 Then
                            strImage = "Fire"
                        End If
                        frmMain.tvSystem.Nodes("Sites").Nodes(strSiteRedBr).ImageKey = strImage
                        frmMain.tvSystem.Nodes("Sites").Nodes(strSiteRedBr).SelectedImageKey = strImage
                        ' Keeps the toolstrip button image in step with the tree node for the same
                        ' site.
                        subSetToolstripButtonImage(TreeHardware.SiteNode, strSiteRedBr, strImage)
                    Next

                Case Else
                    If gintClientWhoSentCommandToServer = gintLogin Then
                        ' The fallback message key is "ServerMessage_50" plus the sub-command
                        ' byte.
                        Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_50" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False)
                        frmNotification.Show()
                    End If
            End Select
            ' Commits added, edited and deleted site rows; a row that Delete marked above is
            ' removed from gdtSites here.
            gdtSites.AcceptChanges()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, , , Color.MediumVioletRed.ToArgb, Color.White.ToArgb, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")))
        End Try
    End Sub
#End Region

End Class
