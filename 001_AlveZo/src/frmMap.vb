' Shows one map as a background image with a clickable icon for each door, reader, input, output,
' operator station and camera placed on it, and lets the user control those devices. The
' constructor finds the map row, builds each icon and its optional labels, and stores the
' identifiers in each control's Name, joined with "|". Load and the resize handler place the
' controls from the PosX and PosY fractions stored for each item. Each context menu's Opening
' handler reads the device number from the clicked icon's Name into intRedBr. The click handlers
' then use that value, so Opening must run before any menu click.
Imports System.ComponentModel
Public Class frmMap
    ''' <summary>
    ''' Size of pbSlika at load or at the last resize; the resize ratio divides by it, so zero skips
    ''' resizing.
    ''' </summary>
    Private intOldWidth As Integer
    Private intOldHeight As Integer
    Private tmpPictureBox As PictureBox
    Private lblName As Label
    Private lblLastEvent As Label
    Private rowMap As DataRow
    ''' <summary>
    ''' Detail rows of this map (one per placed item), reused by Load and resize to look up PosX,
    ''' PosY and ItemSize by the RedBr stored in each control's Name.
    ''' </summary>
    Private rowsArrMapDetails() As DataRow
    Private dividerX As Double
    Private dividerY As Double
    ''' <summary>
    ''' Stays False until Load has placed everything, so resize events raised during construction do
    ''' not move controls yet.
    ''' </summary>
    Private blnFormLoaded As Boolean = False
    ''' <summary>
    ''' Last window state that was not Minimized.
    ''' </summary>
    Friend wsWindowState As FormWindowState
    Private wsPreviousWindowState As FormWindowState
    ''' <summary>
    ''' Shared scratch for the parts of a control Name after Split on "|"; overwritten by every
    ''' Opening handler and by the resize loop.
    ''' </summary>
    Private strItemParameters() As String
    ''' <summary>
    ''' Device number of the icon whose menu was last opened; every door, output and camera command
    ''' sends or shows this value.
    ''' </summary>
    Private intRedBr As Integer

    Public Sub New(intMap As Integer)
        ' Errors in any step are skipped, so a bad row or missing image leaves that part out
        ' instead of stopping the form.
        On Error Resume Next
        InitializeComponent()

        cmsDoor.ImageList = ilIkoni
        tsmiDoorItemOpen.ImageKey = "LockActivate"
        tsmiDoorItemOpen.Text = My.Resources.frmMain_tsmiDoorItemOpen_Text
        tsmiDoorItemLock.ImageKey = "LockDisable"
        tsmiDoorItemLock.Text = My.Resources.frmMain_tsmiDoorItemLock_Text
        tsmiDoorItemUnlock.ImageKey = "LockEnable"
        tsmiDoorItemUnlock.Text = My.Resources.frmMain_tsmiDoorItemUnlock_Text

        cmsOutput.ImageList = ilIkoni
        tsmiFreeOutputEnable.ImageKey = "Output2"
        tsmiFreeOutputEnable.Text = My.Resources.frmMain_tsmiFreeOutputEnable_Text
        tsmiFreeOutputDisable.ImageKey = "Output0"
        tsmiFreeOutputDisable.Text = My.Resources.frmMain_tsmiFreeOutputDisable_Text
        tsmiFreeOutputActivate.ImageKey = "Output1"
        tsmiFreeOutputActivate.Text = My.Resources.frmMain_tsmiFreeOutputActivate_Text

        cmsCameraFromToolstrip.ImageList = ilIkoni
        subAddCameraItems(cmsCameraFromToolstrip)

        ' Find needs the primary key of gdtMaps; Nothing here leaves the form empty and makes Load
        ' close it.
        rowMap = gdtMaps.Rows.Find(intMap)
        If IsNothing(rowMap) = False Then
            Me.Tag = intMap.ToString

            If IsDBNull(rowMap("MapImage")) = False Then
                pbSlika.Image = fnImageFromBytes(rowMap("MapImage"))
            End If
            Me.Text = rowMap("Name").ToString

            ' Builds a DataTable filter such as "MapRedBr = 7" to get every item placed on this
            ' map.
            rowsArrMapDetails = gdtMapDetails.Select("MapRedBr = " & intMap.ToString)

            Dim blnButtonFind As Boolean
            Dim rowTmp As DataRow = Nothing
            Dim imgIcon As Image = Nothing
            Dim intTmpRedBr As Integer = 0
            Dim cmsControlStrip As ContextMenuStrip = New ContextMenuStrip
            Dim intItemSize As Integer = 24
            ' Each pass resets the per-item results, so a row that fails its lookup adds no
            ' control and leaves nothing from the previous row behind.
            For Each rowMD In rowsArrMapDetails
                blnButtonFind = False
                rowTmp = Nothing
                imgIcon = Nothing
                intTmpRedBr = rowMD.Item("ItemRedBr")
                ' The Item byte chooses the hardware table, the icon and the context menu; items
                ' listed in a glistHide* list are skipped like unknown kinds.
                Select Case CByte(rowMD.Item("Item"))
                    Case TCPTreeViewImageType.Door
                        If glistHideDoors.Contains(intTmpRedBr) = False Then
                            'rowTmp kao return value
                            'imgIcon kao return value 
                            rowTmp = gdtDoors.Rows.Find(intTmpRedBr)
                            If IsNothing(rowTmp) = False Then
                                blnButtonFind = True
                                ' The icon key joins the row's state fields, e.g. Type 1,
                                ' DoorStatus 0, LockStatus 1, Alarm 0 gives "Door1010"; a missing
                                ' key leaves imgIcon Nothing and the box still gets added with no
                                ' image.
                                gdicImageList.TryGetValue("Door" & rowTmp.Item("Type").ToString & rowTmp.Item("DoorStatus").ToString & rowTmp.Item("LockStatus").ToString & rowTmp.Item("Alarm").ToString, imgIcon)
                                cmsControlStrip = cmsDoor
                            End If
                        End If
                    Case TCPTreeViewImageType.Reader
                        If glistHideReaders.Contains(intTmpRedBr) = False Then
                            'rowTmp kao return value
                            'imgIcon kao return value 
                            rowTmp = gdtReaders.Rows.Find(intTmpRedBr)
                            If IsNothing(rowTmp) = False Then
                                blnButtonFind = True
                                gdicImageList.TryGetValue("Reader" & rowTmp.Item("Type").ToString, imgIcon)
                                ' Readers and inputs get no context menu.
                                cmsControlStrip = Nothing
                            End If
                        End If
                    Case TCPTreeViewImageType.Input
                        If glistHideInputs.Contains(intTmpRedBr) = False Then
                            'rowTmp kao return value
                            'imgIcon kao return value 
                            rowTmp = gdtFI.Rows.Find(intTmpRedBr)
                            If IsNothing(rowTmp) = False Then
                                blnButtonFind = True
                                gdicImageList.TryGetValue("Input" & rowTmp.Item("Status").ToString, imgIcon)
                                cmsControlStrip = Nothing
                            End If
                        End If
                    Case TCPTreeViewImageType.Output
                        If glistHideOutputs.Contains(intTmpRedBr) = False Then
                            'rowTmp kao return value
                            'imgIcon kao return value 
                            rowTmp = gdtFO.Rows.Find(intTmpRedBr)
                            If IsNothing(rowTmp) = False Then
                                blnButtonFind = True
                                gdicImageList.TryGetValue("Output" & rowTmp.Item("Status").ToString, imgIcon)
                                cmsControlStrip = cmsOutput
                            End If
                        End If
                    Case 130 ' operator station (130, the operators' message byte)
                        If glistHideReaders.Contains(intTmpRedBr) = False Then
                            rowTmp = gdtReaders.Rows.Find(intTmpRedBr)
                            If IsNothing(rowTmp) = False Then
                                blnButtonFind = True
                                ' Operator stations are looked up in the reader table but use a
                                ' fixed icon from the form's image list.
                                imgIcon = ilIkoni.Images("Operator")
                                cmsControlStrip = Nothing
                            End If
                        End If
                    Case TreeHardware.NetworkObjectCameraNode
                        If glistHideCameras.Contains(intTmpRedBr) = False Then
                            rowTmp = gdtCameras.Rows.Find(intTmpRedBr)
                            If IsNothing(rowTmp) = False Then
                                blnButtonFind = True
                                imgIcon = ilIkoni.Images("Camera")
                                cmsControlStrip = cmsCameraFromToolstrip
                            End If
                        End If
                    Case Else
                        ' blnButtonFind stays False here, so unknown kinds add no control.
                        rowTmp = Nothing
                        imgIcon = Nothing
                End Select

                If blnButtonFind = True Then
                    tmpPictureBox = New PictureBox
                    tmpPictureBox.SizeMode = PictureBoxSizeMode.Zoom
                    tmpPictureBox.Image = imgIcon
                    tmpPictureBox.BackColor = Color.Transparent
                    ' Name format is mapDetailRedBr|itemByte|deviceRedBr|ShowName|ShowLastEvent;
                    ' the Opening handlers read field 2 and the positioning code matches on field
                    ' 0.
                    tmpPictureBox.Name = rowMD("RedBr").ToString & "|" & CType(rowMD("Item"), Byte).ToString & "|" & rowTmp("RedBr").ToString &
                        "|" & rowMD("ShowName").ToString & "|" & rowMD("ShowLastEvent").ToString
                    ' Icons are never smaller than 24 pixels; an ItemSize of 16 becomes 24, and 40
                    ' stays 40.
                    intItemSize = rowMD("ItemSize")
                    If intItemSize < 24 Then
                        intItemSize = 24
                    End If
                    tmpPictureBox.Size = New Size(intItemSize, intItemSize)
                    tmpPictureBox.ContextMenuStrip = cmsControlStrip
                    tmpPictureBox.Visible = True
                    pbSlika.Controls.Add(tmpPictureBox)
                    ' Operator stations get a border but no labels and are not brought to the
                    ' front.
                    If CByte(rowMD("Item")) = 130 Then
                        tmpPictureBox.BorderStyle = BorderStyle.FixedSingle
                    Else
                        tmpPictureBox.BringToFront()

                        If CBool(rowMD("ShowName")) = True Then
                            lblName = New Label
                            lblName.Text = rowTmp("Name").ToString
                            lblName.Visible = True
                            lblName.BackColor = Color.White
                            lblName.AutoSize = True
                            lblName.TextAlign = ContentAlignment.MiddleLeft
                            ' Labels carry only the first three fields, so each label Name is a
                            ' prefix of its icon's Name; resize uses StartsWith on that.
                            lblName.Name = rowMD("RedBr").ToString & "|" & CType(rowMD("Item"), Byte).ToString & "|" & rowTmp("RedBr").ToString
                            pbSlika.Controls.Add(lblName)
                            ' Labels go behind so an icon that overlaps its label stays visible.
                            lblName.SendToBack()
                        End If

                        ' Cameras never get a last-event label even when ShowLastEvent is set.
                        If CBool(rowMD("ShowLastEvent")) = True Then
                            If CByte(rowMD("Item")) <> TreeHardware.NetworkObjectCameraNode Then
                                lblLastEvent = New Label
                                ' The blank text gives the AutoSize label its width before any
                                ' event text is set.
                                lblLastEvent.Text = "       "
                                lblLastEvent.Visible = True
                                ' The back colour also marks the label kind: positioning treats
                                ' White as the name label and any other colour as the last-event
                                ' label.
                                lblLastEvent.BackColor = Color.DeepSkyBlue
                                lblLastEvent.ForeColor = Color.Black
                                lblLastEvent.Padding = New Padding(2, 2, 2, 2)
                                lblLastEvent.Font = New Font("Calibri", 9.5, FontStyle.Bold, GraphicsUnit.Point)
                                lblLastEvent.AutoSize = True
                                lblLastEvent.TextAlign = ContentAlignment.MiddleLeft
                                lblLastEvent.Name = rowMD("RedBr").ToString & "|" & CType(rowMD("Item"), Byte).ToString & "|" & rowTmp("RedBr").ToString
                                pbSlika.Controls.Add(lblLastEvent)
                                lblLastEvent.SendToBack()
                            End If
                        End If
                    End If
                End If
            Next

            ' Runs after all icons exist, so the items pushed back here end up behind every other
            ' icon.
            For Each tmpPictureBox In pbSlika.Controls.OfType(Of PictureBox)()
                strItemParameters = Split(tmpPictureBox.Name, "|")

                If strItemParameters.Length > 1 Then
                    If strItemParameters(1) = "115" Then ' users (115, the users' message byte)
                        'korisnici video idu na dno
                        tmpPictureBox.SendToBack()
                    End If
                End If
            Next
            ' Sends the map image behind any other controls on the form.
            pbSlika.SendToBack()
        End If
    End Sub

    Private Sub frmMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Saves the starting size as the base for the first resize ratio.
        intOldWidth = pbSlika.Width
        intOldHeight = pbSlika.Height

        If Not IsNothing(rowMap) Then
            Dim intTmpX As Integer
            Dim intTmpY As Integer
            Dim ptLocation As Point
            Dim intCountItems As Integer

            ' Each detail row places every control whose Name begins with its RedBr and "|",
            ' meaning the icon and its labels.
            For Each r In rowsArrMapDetails
                intCountItems = 0
                ' Position is a fraction of the picture size: PosX 0.25 on an 800-pixel-wide map
                ' gives X = 200.
                intTmpX = pbSlika.Width * CDbl(r("PosX"))
                intTmpY = pbSlika.Height * CDbl(r("PosY"))
                For Each ctrl As Control In pbSlika.Controls
                    If ctrl.Name.StartsWith(r("RedBr").ToString & "|") Then
                        intCountItems += 1

                        ptLocation = New Point(intTmpX, intTmpY)

                        Select Case ctrl.GetType
                            Case GetType(PictureBox)

                            Case GetType(Label)
                                Select Case ctrl.BackColor
                                    Case Color.White
                                        'ima ime
                                        ptLocation.Y = ptLocation.Y - ctrl.Height - 5
                                    Case Else
                                        'ima poslednji event

                                        intTmpY = r("ItemSize")
                                        If intTmpY < 24 Then
                                            intTmpY = 24
                                        End If

                                        ' The last-event label sits 5 pixels below the icon: Y 300
                                        ' and ItemSize 32 give Y 337.
                                        ptLocation.Y = ptLocation.Y + intTmpY + 5
                                End Select
                        End Select

                        ctrl.Location = ptLocation
                        ' Stops after three matches, since an icon has at most a name label and a
                        ' last-event label.
                        If intCountItems = 3 Then
                            Exit For
                        End If
                    End If
                Next
            Next
        Else
            ' No map row was found, so there is nothing to show.
            Me.Close()
        End If

        blnFormLoaded = True
    End Sub

    Private Sub subMoveItemsOnResize()
        On Error Resume Next
        ' Skips calls before Load has stored the base size and placed the controls.
        If blnFormLoaded = False Then
            Exit Sub
        End If
        If intOldHeight = 0 OrElse intOldWidth = 0 Then
            Exit Sub
        End If

        ' Ratio of the new size to the old one, e.g. 1200 / 800 = 1.5.
        dividerX = pbSlika.Width / intOldWidth
        dividerY = pbSlika.Height / intOldHeight

        For Each tmpPictureBox In pbSlika.Controls.OfType(Of PictureBox)()
            ' This scaling only holds for an icon with no matching detail row; a match below sets
            ' Left and Top again from the fractions.
            tmpPictureBox.Left = tmpPictureBox.Left * dividerX
            tmpPictureBox.Top = tmpPictureBox.Top * dividerY
            strItemParameters = Split(tmpPictureBox.Name, "|")
            For Each r In rowsArrMapDetails
                If r("RedBr").ToString = strItemParameters(0) Then
                    tmpPictureBox.Left = pbSlika.Width * CDbl(r("PosX"))
                    tmpPictureBox.Top = pbSlika.Height * CDbl(r("PosY"))
                    Exit For
                End If
            Next

            Dim blnLblForName As Boolean = False
            ' Moves the labels whose Names are a prefix of this icon's Name, after the icon has
            ' its new position.
            For Each lbl In pbSlika.Controls.OfType(Of Label)()
                If tmpPictureBox.Name.StartsWith(lbl.Name) Then
                    Select Case lbl.BackColor
                        Case Color.White
                            'ima ime
                            lbl.Left = tmpPictureBox.Left

                            ' Places the name label 5 pixels above the icon's top edge.
                            lbl.Top = tmpPictureBox.Top - 5 - lbl.Height
                            'ima poslednji event
                        Case Else
                            lbl.Left = tmpPictureBox.Left

                            ' Places the last-event label 5 pixels below the icon's bottom edge.
                            lbl.Top = tmpPictureBox.Bottom + 5
                    End Select
                    ' The flag makes the loop stop at the second matching label.
                    If blnLblForName = True Then
                        Exit For
                    Else
                        blnLblForName = True
                    End If
                End If
            Next
        Next
        ' The current size becomes the base for the next ratio; map icons are placed from their
        ' PosX and PosY fractions instead.
        intOldWidth = pbSlika.Width
        intOldHeight = pbSlika.Height
    End Sub

    Private Sub frmMap_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Minimized is never stored here, so wsWindowState holds the state to restore.
        If Me.WindowState <> FormWindowState.Minimized Then
            wsWindowState = Me.WindowState
        End If

        ' Moving is skipped when the form becomes minimized or is restored from minimized, so a
        ' minimized picture size never becomes the base for the next resize ratio.
        If wsPreviousWindowState <> FormWindowState.Minimized Then
            If Me.WindowState <> FormWindowState.Minimized Then
                subMoveItemsOnResize()
            End If
        End If

        ' Stored after the check so the next event can tell whether this one ended in Minimized.
        wsPreviousWindowState = Me.WindowState
    End Sub

#Region "CONTEXT MENU"
    'DOOR
    Private Sub cmsDoorItem_Opening(sender As Object, e As CancelEventArgs) Handles cmsDoor.Opening
        On Error Resume Next
        ' SourceControl is the icon that was right-clicked; its Name field 2 holds the door
        ' number.
        strItemParameters = Split(cmsDoor.SourceControl.Name, "|")
        ' Field 2 is converted to Integer when assigned to intRedBr.
        intRedBr = strItemParameters(2)

        ' Doors in glistNoControlDoors show the menu with all three commands hidden.
        If glistNoControlDoors.Contains(intRedBr) = False Then
            tsmiDoorItemOpen.Visible = True
            tsmiDoorItemLock.Visible = True
            tsmiDoorItemUnlock.Visible = True
        Else
            tsmiDoorItemOpen.Visible = False
            tsmiDoorItemLock.Visible = False
            tsmiDoorItemUnlock.Visible = False
        End If
    End Sub

    'DOOR
    Private Sub tsmiDoorItemOpen_Click(sender As Object, e As EventArgs) Handles tsmiDoorItemOpen.Click
        ' The shared server buffer is cleared first, so it holds only this command: device kind,
        ' command, then the 4 bytes of intRedBr in the machine's byte order.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Door)
        glistMessageForServer.Add(ControlKomande.Open)
        glistMessageForServer.AddRange(BitConverter.GetBytes(intRedBr))

        ' A False result from the send shows a non-modal error notice; nothing is retried.
        If frmKomunikacija.fnSendCommandToServer = False Then
            Dim frmX = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmX.Show()
        End If
    End Sub

    'DOOR
    Private Sub tsmiDoorItemLock_Click(sender As Object, e As EventArgs) Handles tsmiDoorItemLock.Click
        ' Same message layout as Open, with the BlockDoorTemp command.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Door)
        glistMessageForServer.Add(ControlKomande.BlockDoorTemp)
        glistMessageForServer.AddRange(BitConverter.GetBytes(intRedBr))

        If frmKomunikacija.fnSendCommandToServer = False Then
            Dim frmX = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmX.Show()
        End If
    End Sub

    'DOOR
    Private Sub tsmiDoorItemUnlock_Click(sender As Object, e As EventArgs) Handles tsmiDoorItemUnlock.Click
        ' Same message layout as Open, with the UnblockDoorTemp command.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Door)
        glistMessageForServer.Add(ControlKomande.UnblockDoorTemp)
        glistMessageForServer.AddRange(BitConverter.GetBytes(intRedBr))

        If frmKomunikacija.fnSendCommandToServer = False Then
            Dim frmX = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmX.Show()
        End If
    End Sub

    'OUTPUT
    Private Sub cmsOutput_Opening(sender As Object, e As CancelEventArgs) Handles cmsOutput.Opening
        On Error Resume Next
        ' Reads the output number from field 2 of the clicked icon's Name.
        strItemParameters = Split(cmsOutput.SourceControl.Name, "|")
        intRedBr = strItemParameters(2)

        ' Outputs in glistNoControlOutpus show the menu with all three commands hidden.
        If glistNoControlOutpus.Contains(intRedBr) = False Then
            tsmiFreeOutputEnable.Visible = True
            tsmiFreeOutputDisable.Visible = True
            tsmiFreeOutputActivate.Visible = True
        Else
            tsmiFreeOutputEnable.Visible = False
            tsmiFreeOutputDisable.Visible = False
            tsmiFreeOutputActivate.Visible = False
        End If
    End Sub

    'OUTPUT
    Private Sub tsmiEnable_Click(sender As Object, e As EventArgs) Handles tsmiFreeOutputEnable.Click
        ' Sends device kind Output, the Enable command, then the 4 bytes of intRedBr.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Output)
        glistMessageForServer.Add(FreeOutputKomande.Enable)
        glistMessageForServer.AddRange(BitConverter.GetBytes(intRedBr))

        If frmKomunikacija.fnSendCommandToServer = False Then
            Dim frmX = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmX.Show()
        End If
    End Sub

    'OUTPUT
    Private Sub tsmiDisable_Click(sender As Object, e As EventArgs) Handles tsmiFreeOutputDisable.Click
        ' Same layout as Enable, with the Disable command.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Output)
        glistMessageForServer.Add(FreeOutputKomande.Disable)
        glistMessageForServer.AddRange(BitConverter.GetBytes(intRedBr))

        If frmKomunikacija.fnSendCommandToServer = False Then
            Dim frmX = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmX.Show()
        End If
    End Sub

    'OUTPUT
    Private Sub tsmiActivate_Click(sender As Object, e As EventArgs) Handles tsmiFreeOutputActivate.Click
        ' Same layout as Enable, with the Activate command.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Output)
        glistMessageForServer.Add(FreeOutputKomande.Activate)
        glistMessageForServer.AddRange(BitConverter.GetBytes(intRedBr))

        If frmKomunikacija.fnSendCommandToServer = False Then
            Dim frmX = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmX.Show()
        End If
    End Sub

    'CAMERA
    Private Sub subAddCameraItems(menuX As ContextMenuStrip)
        ' Adds one Camera item whose submenu has live video and recordings going back 1, 5 or 15
        ' minutes.
        Dim tsmiCamera As ToolStripMenuItem = New ToolStripMenuItem
        tsmiCamera.Name = menuX.Name & "Camera"
        tsmiCamera.ImageKey = "Camera"
        tsmiCamera.Text = My.Resources.Camera
        menuX.Items.Add(tsmiCamera)

        Dim tsmiLiveVideo As ToolStripMenuItem = New ToolStripMenuItem
        tsmiLiveVideo.Name = tsmiCamera.Name & "LiveVideo"
        tsmiLiveVideo.Image = ilIkoni.Images("LiveVideo")
        tsmiLiveVideo.Text = My.Resources.ViewLiveVideo
        ' Tag holds the minutes to go back; the live item uses its own handler and does not read
        ' it.
        tsmiLiveVideo.Tag = "0"
        tsmiCamera.DropDownItems.Add(tsmiLiveVideo)
        ' Handlers are attached by code because these items are created at run time.
        AddHandler tsmiLiveVideo.Click, AddressOf tsmiVievLiveToolstrip_Click

        Dim tsmiRecording As ToolStripMenuItem = New ToolStripMenuItem
        tsmiRecording.Name = tsmiCamera.Name & "1"
        tsmiRecording.Image = ilIkoni.Images("VideoRecording")
        tsmiRecording.Text = "1 " & My.Resources.frmReader_lblAccesDeniedAllowed3_Text
        ' The recording handler converts this Tag to Integer to set the start time.
        tsmiRecording.Tag = "1"
        AddHandler tsmiRecording.Click, AddressOf tsmiViewRecordingToolstrip_Click
        tsmiCamera.DropDownItems.Add(tsmiRecording)

        Dim tsmiRecording5 As ToolStripMenuItem = New ToolStripMenuItem
        tsmiRecording5.Name = tsmiCamera.Name & "5"
        tsmiRecording5.Image = ilIkoni.Images("VideoRecording")
        tsmiRecording5.Text = "5 " & My.Resources.frmReader_lblAccesDeniedAllowed3_Text
        tsmiRecording5.Tag = "5"
        AddHandler tsmiRecording5.Click, AddressOf tsmiViewRecordingToolstrip_Click
        tsmiCamera.DropDownItems.Add(tsmiRecording5)

        Dim tsmiRecording15 As ToolStripMenuItem = New ToolStripMenuItem
        tsmiRecording15.Name = tsmiCamera.Name & "15"
        tsmiRecording15.Image = ilIkoni.Images("VideoRecording")
        tsmiRecording15.Text = "15 " & My.Resources.frmReader_lblAccesDeniedAllowed3_Text
        tsmiRecording15.Tag = "15"
        AddHandler tsmiRecording15.Click, AddressOf tsmiViewRecordingToolstrip_Click
        tsmiCamera.DropDownItems.Add(tsmiRecording15)
    End Sub

    'CAMERA
    Private Sub cmsCameraFromToolstrip_Opening(sender As Object, e As CancelEventArgs) Handles cmsCameraFromToolstrip.Opening
        ' Reads the camera number from field 2 of the clicked icon's Name.
        strItemParameters = Split(cmsCameraFromToolstrip.SourceControl.Name, "|")
        intRedBr = strItemParameters(2)

        ' A camera in glistHideCameras has every menu item hidden.
        Dim blnCommandAvailable As Boolean = Not glistHideCameras.Contains(intRedBr)
        For Each itm As ToolStripMenuItem In cmsCameraFromToolstrip.Items
            itm.Visible = blnCommandAvailable
        Next
    End Sub

    'CAMERA
    Private Sub tsmiVievLiveToolstrip_Click(sender As Object, e As EventArgs)
        ' The live handler passes the current time and True for the live flag.
        subShowVideo(TreeHardware.NetworkObjectCameraNode, intRedBr, True, Now, True)
    End Sub

    'CAMERA
    Private Sub tsmiViewRecordingToolstrip_Click(sender As Object, e As EventArgs)
        ' Converts the Tag to minutes; a Tag of "15" starts playback 15 minutes before now, with
        ' the live flag False.
        subShowVideo(TreeHardware.NetworkObjectCameraNode, intRedBr, False, Now.AddMinutes(-CType(CType(sender, ToolStripMenuItem).Tag, Integer)), True)
    End Sub
#End Region
End Class
