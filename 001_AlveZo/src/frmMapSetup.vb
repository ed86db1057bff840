Imports System.IO

''' <summary>
''' Map setup: the map's name and image and the items placed on it (doors, readers, inputs,
''' outputs, cameras). New(0) makes a new map, New(RedBr) edits one. Save sends 60/1 (new) or 60/2
''' (edit): the map row, then the table of its items, each block after its 4-byte length; the server
''' answers every client with the map and its items (frmKomunikacija.MapsAndGAPB). Items keep their place as
''' fractions of the map's size (PosX, PosY), as frmMap reads them.
''' </summary>
Public Class frmMapSetup

    ''' <summary>
    ''' Number of the map being edited, or 0 for a new map; it is also sent as the map row's RedBr
    ''' and keeps the map from counting as its own duplicate name.
    ''' </summary>
    Private intMap As Integer
    ''' <summary>
    ''' Only set when editing and the map is found in the cached maps table.
    ''' </summary>
    Private rowMap As DataRow
    ''' <summary>
    ''' Working copy of this map's items; edits go here, and gdtMapDetails is not changed by this
    ''' form.
    ''' </summary>
    Private dtDetails As DataTable
    ''' <summary>
    ''' Decremented for each new item, so the first gets -1 and the second -2, keeping new RedBr
    ''' values unique within this form.
    ''' </summary>
    Private intNewRedBr As Integer = 0
    ''' <summary>
    ''' The item whose settings the checkboxes and size box show; while Nothing, changes to those
    ''' controls are not written to any row.
    ''' </summary>
    Private pbSelected As PictureBox
    ''' <summary>
    ''' Mouse position inside the item at press time, so a dragged item keeps its grab point instead
    ''' of jumping to the cursor.
    ''' </summary>
    Private ptDragOffset As Point
    ''' <summary>
    ''' Set only by a left-button press and cleared on release.
    ''' </summary>
    Private blnDragging As Boolean

    ''' <summary>One item the map can show: its kind (item byte of MapDetails) and row.</summary>
    Private Class MapItem
        ''' <summary>
        ''' Uses the same byte values as the Item column, so fnItemName can match rows against list
        ''' entries.
        ''' </summary>
        Public ItemType As Byte
        Public RedBr As Integer
        Public Name As String
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Sub New(ByVal intMapRedBr As Integer)
        InitializeComponent()
        intMap = intMapRedBr
        Me.Tag = intMap.ToString
        ' The window title depends only on whether intMap is 0.
        Text = If(intMap = 0, My.Resources.frmMain_tsmiAddMap_Text, My.Resources.frmMain_tsmiMapProperties_Text)
        lblName.Text = My.Resources.frmMapSetup_lblName_Text
        lblImage.Text = My.Resources.frmMapSetup_lblImage_Text
        btnBrowse.Text = My.Resources.frmMapSetup_btnBrowse_Text
        btnClear.Text = My.Resources.frmMapSetup_btnClear_Text
        lblInfo.Text = My.Resources.frmMapSetup_lblInfo_Text
        lblInfo2.Text = My.Resources.frmMapSetup_lblInfo2_Text
        lblResizeItem.Text = My.Resources.frmMapSetup_lblResizeItem_Text
        btnChange.Text = My.Resources.frmMapSetup_btnChange_Text
        btnCancel.Text = My.Resources.frmFirmwareUpdate_btnCancel_Text
        tsmiDeleteItemFromMap.Text = My.Resources.frmMapSetup_tsmiDeleteItemFromMap_Text
        Try
            ' Clone copies only the schema, so dtDetails starts empty.
            dtDetails = gdtMapDetails.Clone
            subAddItems(gdtDoors.Select("", "Name"), TCPTreeViewImageType.Door, My.Resources.repDoor)
            ' Readers numbered 1 and 2 are never offered.
            subAddItems(gdtReaders.Select("RedBr > 2", "Name"), TCPTreeViewImageType.Reader, My.Resources.repReader)
            subAddItems(gdtFI.Select("", "Name"), TCPTreeViewImageType.Input, My.Resources.repFI)
            subAddItems(gdtFO.Select("", "Name"), TCPTreeViewImageType.Output, My.Resources.repFO)
            ' Cameras use a different enum's value as their item byte; subPlaceItem gives every
            ' unmatched byte the Camera icon.
            subAddItems(gdtCameras.Select("", "Name"), TreeHardware.NetworkObjectCameraNode, My.Resources.Camera)

            ' If the map is not found, the fields stay empty but intMap is still nonzero, so
            ' saving sends it as an edit.
            If intMap > 0 Then
                rowMap = gdtMaps.Rows.Find(intMap)
                If rowMap IsNot Nothing Then
                    txtName.Text = rowMap("Name").ToString
                    ' A DBNull image means the map has no picture.
                    If Not IsDBNull(rowMap("MapImage")) Then pbSlika.Image = fnImageFromBytes(rowMap("MapImage"))
                    For Each rowMD As DataRow In gdtMapDetails.Select("MapRedBr = " & intMap.ToString)
                        ' ItemArray copies the values into new rows, so moving items here leaves
                        ' the cached rows as they were.
                        dtDetails.Rows.Add(rowMD.ItemArray)
                    Next
                End If
            End If
        Catch ex As Exception
            ' Errors are logged, not shown; the form still opens with whatever was loaded.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub subAddItems(ByVal rows As DataRow(), ByVal bytType As Byte, ByVal strKind As String)
        For Each rw As DataRow In rows
            ' The list text is the kind label, a colon and the row's name; fnItemName reuses it as
            ' the item's tooltip.
            lbItems.Items.Add(New MapItem With {.ItemType = bytType, .RedBr = CInt(rw("RedBr")), .Name = strKind & ": " & rw("Name").ToString})
        Next
    End Sub

    Private Sub frmMapSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The items of an edited map are placed once the picture has its size.
        For Each rowMD As DataRow In dtDetails.Rows
            ' Each placement also selects its item, so the last placed one ends up selected.
            subPlaceItem(rowMD)
        Next
    End Sub

    Private Sub frmMapSetup_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' frmMain disables the system tree while the setup is open.
        frmMain.tvSystem.Enabled = True
    End Sub

    ''' <summary>The name of an item's row in its table, or "" when it is gone.</summary>
    Private Function fnItemName(ByVal rowMD As DataRow) As String
        For Each itm As MapItem In lbItems.Items
            ' Both the item byte and the row number must match, since different kinds can share a
            ' RedBr.
            If itm.ItemType = CByte(rowMD("Item")) AndAlso itm.RedBr = CInt(rowMD("ItemRedBr")) Then Return itm.Name
        Next
        Return ""
    End Function

    Private Sub subPlaceItem(ByVal rowMD As DataRow)
        ' Icons are never drawn smaller than 24 pixels, e.g. a stored size of 10 shows at 24,
        ' while the row keeps 10.
        Dim intSize As Integer = Math.Max(24, CInt(rowMD("ItemSize")))
        Dim strImage As String = ""
        Select Case CByte(rowMD("Item"))
            Case TCPTreeViewImageType.Door : strImage = "Door"
            Case TCPTreeViewImageType.Reader : strImage = "Reader"
            Case TCPTreeViewImageType.Input : strImage = "Input0"
            Case TCPTreeViewImageType.Output : strImage = "Output0"
            Case Else : strImage = "Camera"
        End Select
        ' Tag holds the row itself, so the drag, settings and delete handlers write straight into
        ' dtDetails.
        Dim pb As New PictureBox With {.Size = New Size(intSize, intSize), .SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle,
            .BackColor = Color.LightYellow, .Image = ilIkoni.Images(strImage), .Tag = rowMD, .ContextMenuStrip = cmsItem}
        ' The fractions place the item's top-left corner, e.g. PosX 0.5 on a 400-pixel-wide
        ' picture puts its left edge at 200.
        pb.Location = New Point(CInt(pbSlika.Width * CDbl(rowMD("PosX"))), CInt(pbSlika.Height * CDbl(rowMD("PosY"))))
        Dim tt As New ToolTip
        tt.SetToolTip(pb, fnItemName(rowMD))
        ' Handlers are attached here because items are created at run time, not in the designer.
        AddHandler pb.MouseDown, AddressOf pbItem_MouseDown
        AddHandler pb.MouseMove, AddressOf pbItem_MouseMove
        AddHandler pb.MouseUp, AddressOf pbItem_MouseUp
        pbSlika.Controls.Add(pb)
        pb.BringToFront()
        subSelectItem(pb)
    End Sub

    ''' <summary>A double-clicked item goes to the middle of the map with the settings shown.</summary>
    Private Sub lbItems_DoubleClick(sender As Object, e As EventArgs) Handles lbItems.DoubleClick
        Dim itm As MapItem = TryCast(lbItems.SelectedItem, MapItem)
        If itm Is Nothing Then Exit Sub
        Dim rowMD As DataRow = dtDetails.NewRow
        ' New rows get their RedBr from the server; until then they carry a negative one, and
        ' MapRedBr 0 marks them new.
        intNewRedBr -= 1
        ' The first item added in this form gets RedBr -1, the next -2.
        rowMD("RedBr") = intNewRedBr
        rowMD("MapRedBr") = 0
        rowMD("Item") = itm.ItemType
        rowMD("ItemRedBr") = itm.RedBr
        ' The top-left corner starts at the map's middle.
        rowMD("PosX") = 0.5
        rowMD("PosY") = 0.5
        ' A new item takes the settings currently shown in the controls.
        rowMD("ShowName") = checkShowName.Checked
        rowMD("ShowLastEvent") = checkShowLastEvent.Checked
        rowMD("ItemSize") = CByte(nudItemSize.Value)
        dtDetails.Rows.Add(rowMD)
        subPlaceItem(rowMD)
    End Sub

    Private Sub subSelectItem(ByVal pb As PictureBox)
        ' Cleared first so the change events raised below return early instead of writing this
        ' item's values into the previous item's row.
        pbSelected = Nothing
        Dim rowMD As DataRow = pb.Tag
        checkShowName.Checked = CBool(rowMD("ShowName"))
        checkShowLastEvent.Checked = CBool(rowMD("ShowLastEvent"))
        ' Clamped because a NumericUpDown throws when Value is set outside Minimum and Maximum.
        nudItemSize.Value = Math.Max(nudItemSize.Minimum, Math.Min(nudItemSize.Maximum, CDec(rowMD("ItemSize"))))
        pbSelected = pb
    End Sub

    Private Sub pbItem_MouseDown(sender As Object, e As MouseEventArgs)
        ' Any button selects the item, so a right-click shows its settings too; only the left
        ' button starts a drag.
        subSelectItem(sender)
        If e.Button = MouseButtons.Left Then
            blnDragging = True
            ptDragOffset = e.Location
        End If
    End Sub

    Private Sub pbItem_MouseMove(sender As Object, e As MouseEventArgs)
        If Not blnDragging Then Exit Sub
        Dim pb As PictureBox = sender
        ' The item-relative mouse point is turned into picture coordinates by way of the screen.
        Dim ptNew As Point = pbSlika.PointToClient(pb.PointToScreen(e.Location))
        ' The item is kept fully inside the picture, e.g. a 24-pixel item on a 400-pixel-wide map
        ' gets X from 0 to 376.
        pb.Location = New Point(Math.Max(0, Math.Min(pbSlika.Width - pb.Width, ptNew.X - ptDragOffset.X)), Math.Max(0, Math.Min(pbSlika.Height - pb.Height, ptNew.Y - ptDragOffset.Y)))
    End Sub

    Private Sub pbItem_MouseUp(sender As Object, e As MouseEventArgs)
        If Not blnDragging Then Exit Sub
        blnDragging = False
        ' Only the final position is stored; moves during the drag change the control alone.
        subStorePosition(sender)
    End Sub

    ''' <summary>The item's place as fractions of the map's size.</summary>
    Friend Sub subStorePosition(ByVal pb As PictureBox)
        ' A zero-sized picture would give infinite or undefined fractions.
        If pbSlika.Width = 0 OrElse pbSlika.Height = 0 Then Exit Sub
        Dim rowMD As DataRow = pb.Tag
        ' The / operator gives a Double, e.g. Left 200 on a 400-wide picture stores 0.5.
        rowMD("PosX") = pb.Left / pbSlika.Width
        rowMD("PosY") = pb.Top / pbSlika.Height
    End Sub

    ''' <summary>
    ''' One handler for all three controls writes all three values back each time any one changes.
    ''' </summary>
    Private Sub checkShowName_CheckedChanged(sender As Object, e As EventArgs) Handles checkShowName.CheckedChanged, checkShowLastEvent.CheckedChanged, nudItemSize.ValueChanged
        If pbSelected Is Nothing Then Exit Sub
        Dim rowMD As DataRow = pbSelected.Tag
        rowMD("ShowName") = checkShowName.Checked
        rowMD("ShowLastEvent") = checkShowLastEvent.Checked
        rowMD("ItemSize") = CByte(nudItemSize.Value)
        pbSelected.Size = New Size(CInt(nudItemSize.Value), CInt(nudItemSize.Value))
    End Sub

    Private Sub tsmiDeleteItemFromMap_Click(sender As Object, e As EventArgs) Handles tsmiDeleteItemFromMap.Click
        ' SourceControl is the item that was right-clicked to open the menu.
        Dim pb As PictureBox = TryCast(cmsItem.SourceControl, PictureBox)
        If pb Is Nothing Then Exit Sub
        CType(pb.Tag, DataRow).Delete()
        ' AcceptChanges drops the deleted row from the table, so it is absent when the items are
        ' sent.
        dtDetails.AcceptChanges()
        pbSlika.Controls.Remove(pb)
        If pbSelected Is pb Then pbSelected = Nothing
        pb.Dispose()
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        If ofdImage.ShowDialog = DialogResult.OK Then
            Try
                ' Read through a copy so the file is not kept open.
                Using fs As New FileStream(ofdImage.FileName, FileMode.Open, FileAccess.Read)
                    pbSlika.Image = New Bitmap(Image.FromStream(fs))
                End Using
            Catch ex As Exception
                Dim frmNot As New frmNotification(NotificationType.error, ex.Message, NotificationDialogType.OK, False, Nothing)
                frmNot.Show()
            End Try
        End If
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' A cleared picture is sent as a DBNull image on save.
        pbSlika.Image = Nothing
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' A True result from the check marks the key handled, so the character is not entered.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Checks the name (required, not used by another map) and sends the map and its items.
    ''' </summary>
    Friend Function fnSaveMap() As Boolean
        If txtName.TextLength = 0 Then
            Dim frmNot As New frmNotification(NotificationType.error, My.Resources.InvalidOrMissingEntry, NotificationDialogType.OK, False, Nothing)
            frmNot.Show()
            Me.ActiveControl = txtName
            Return False
        End If
        ' Quotes are doubled for the filter, e.g. O'Hare becomes 'O''Hare'; the RedBr test leaves
        ' out the map being edited.
        If gdtMaps.Select("Name = '" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & intMap.ToString).Length > 0 Then
            Dim frmNot As New frmNotification(NotificationType.error, My.Resources.DuplicateMapName & " - " & txtName.Text, NotificationDialogType.OK, False, Nothing)
            frmNot.Show()
            Me.ActiveControl = txtName
            Return False
        End If

        ' The row is only built for its schema and is not added to gdtMaps.
        Dim rowNew As DataRow = gdtMaps.NewRow
        rowNew("RedBr") = intMap
        rowNew("Name") = txtName.Text
        If pbSlika.Image IsNot Nothing Then rowNew("MapImage") = fnImageToBytesPNG(pbSlika.Image) Else rowNew("MapImage") = DBNull.Value

        ' Accepted so every row sent is in the Unchanged state.
        dtDetails.AcceptChanges()
        Dim bytRow As Byte() = fnSerializeAndCompressDATAROW(rowNew)
        Dim bytDetails As Byte() = fnSerializeAndCompressDATATABLE(dtDetails)
        ' A serialization failure returns False without a message.
        If bytRow Is Nothing OrElse bytDetails Is Nothing Then Return False

        glistMessageForServer.Clear()
        glistMessageForServer.Add(TCPTreeViewImageType.Map)
        ' After the Map type byte comes 1 for a new map or 2 for an edit.
        glistMessageForServer.Add(If(intMap = 0, CByte(1), CByte(2)))
        ' Each block's length is four bytes in machine order, little-endian on Windows x86/x64.
        glistMessageForServer.AddRange(BitConverter.GetBytes(bytRow.Length))
        glistMessageForServer.AddRange(bytRow)
        glistMessageForServer.AddRange(BitConverter.GetBytes(bytDetails.Length))
        glistMessageForServer.AddRange(bytDetails)
        If Not frmKomunikacija.fnSendCommandToServer() Then
            Dim frmNot As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
            frmNot.Show()
            Return False
        End If
        Return True
    End Function

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        ' On a failed save the form stays open so the user can correct the input.
        If fnSaveMap() Then Me.Close()
    End Sub

End Class
