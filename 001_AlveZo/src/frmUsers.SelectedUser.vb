' Loads the user picked in dgvUsers into the edit controls and handles the events around that
' view: photo copy, paste, save and capture, the renew-access request sent to the server, and
' digit-only input with card IDs split into site and user codes. CellEnter finds the gdtUsers row
' through the grid row's Tag, keeps it in rowUserSelected and copies its values into rowShadow. It
' then fills controls according to UserGroupType and loads the fingerprint arrays arrFingers and
' arrFingersQuality. btnRenewAccess replaces rowShadow with a new row, and the next CellEnter
' copies the selected row back into it.
Imports System.ComponentModel
Imports System.IO
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form


    Private Sub dgvUsers_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUsers.CellEnter
        ' Any failing step, such as a missing column or a bad cast, is skipped and loading goes
        ' on, so a control whose step failed keeps whatever it showed before.
        On Error Resume Next
        ' Does nothing until blnFormLoaded is set, so cell events raised while the form is still
        ' being built are ignored.
        If blnFormLoaded = False Then Exit Sub
        subSetTextLogTab()

        ' With an empty grid there is no current row to read, so fields are cleared as far as the
        ' group type uses them and the sub returns; groups 1 and 3 clear only the name.
        If dgvUsers.Rows.Count = 0 Then
            Select Case UserGroupType
                Case 0
                    cbDepartment.Text = ""
                    picFoto.Image = Nothing
                    cbAPB.Checked = True
                    cbAL.Text = ""
                Case 1
                Case 2

                    cbAL.Text = ""

                Case 3

            End Select

            txtName.Clear()
            Exit Sub
        End If

        ' The grid row's Tag holds the gdtUsers primary key; assigning ItemArray copies the
        ' values, so edits to rowShadow leave rowUserSelected unchanged.
        rowUserSelected = gdtUsers.Rows.Find(CInt(dgvUsers.CurrentRow.Tag))
        rowShadow.ItemArray = rowUserSelected.ItemArray

        ' May be Nothing when the access level has no row in gdtAL; it is read only for levels
        ' other than 1 and 2 below.
        Dim rowAL As DataRow = gdtAL.Rows.Find(CInt(rowUserSelected.Item("AccessLevel")))


        txtName.Text = rowUserSelected.Item("Name").ToString()                      'name
        Dim bType As Byte

        Select Case UserGroupType

            Case 0, 2

                ' Every floor node, four levels deep, is unchecked first so that no checks from
                ' the previous user remain.
                For Each nodePID As TreeNode In tvFO.Nodes                              'bidejki e sozdaden povekje blanki moram da gi odcekiram site node-ovi
                    For Each nodeA As TreeNode In nodePID.Nodes                             'access level
                        For Each nodeE As TreeNode In nodeA.Nodes                               'entry/exit
                            For Each nodeF As TreeNode In nodeE.Nodes                               'floor
                                nodeF.Checked = False
                            Next
                        Next
                    Next
                Next

                ' FO holds pairs "entry/exit node name, floor node key"; for example "3,5,7,2"
                ' checks floor "5" under entry node "3" and floor "2" under node "7". An empty FO
                ' splits into one element, so the Count > 1 test checks nothing.
                Dim words As String() = Split(rowUserSelected("FO").ToString(), ",")

                If words.Count > 1 Then
                    For j As Integer = 0 To words.Count - 1 Step 2
                        For Each nodePID As TreeNode In tvFO.Nodes
                            For Each nodeA As TreeNode In nodePID.Nodes
                                For Each nodeE As TreeNode In nodeA.Nodes
                                    ' CInt(...).ToString turns "03" into "3" so that it matches
                                    ' the node names and keys.
                                    If nodeE.Name = CInt(words(j)).ToString Then nodeE.Nodes(CInt(words(j + 1)).ToString).Checked = True
                                Next
                            Next
                        Next
                    Next
                End If
                tvFO.Refresh()

        End Select


        ' The key code is padded to eight digits and only its last KeyLenght digits are kept; with
        ' Key_Code 1234 and KeyLenght 6, "00001234" is cut from position 3, giving "001234".
        txtKeycode.Text = Mid(Format(CInt(rowUserSelected("Key_Code")), "00000000"), 9 - CInt(gdtSistem.Select("Parameter = 'KeyLenght'").First()("Value1")))
        bType = CType(rowUserSelected("ID_type"), Byte)         'combobox od licni id
        ' A stored type beyond the combobox items falls back to item 0, so an unknown type shows
        ' as the first entry.
        If bType > cbIDType.Items.Count - 1 Then bType = 0
        cbIDType.SelectedValue = bType

        txtID.Text = rowUserSelected("ID").ToString
        If txtID.Text.Length = 0 Then txtID.Text = "0"
        ' The ID is a 32-bit value whose upper 16 bits are the site code and lower 16 bits the
        ' user code; 65541 gives site 1 and user 5. An empty ID is first set to "0" so that CUInt
        ' does not fail.
        txtSiteCode.Text = (CUInt(txtID.Text) >> 16).ToString
        txtUserCode.Text = ((CUInt(txtID.Text) And 65535)).ToString


        ' The second, third and fourth credential slots repeat the same clamping and site/user
        ' split on their own columns.
        bType = CType(rowUserSelected("ID_type1"), Byte)         'combobox od licni id
        If bType > cbIDType1.Items.Count - 1 Then bType = 0
        cbIDType1.SelectedValue = bType

        txtID1.Text = rowUserSelected("ID1").ToString
        If txtID1.Text.Length = 0 Then txtID1.Text = "0"
        txtSiteCode1.Text = (CUInt(txtID1.Text) >> 16).ToString
        txtUserCode1.Text = ((CUInt(txtID1.Text) And 65535)).ToString


        bType = CType(rowUserSelected("ID_type2"), Byte)         'combobox od licni id
        If bType > cbIDType2.Items.Count - 1 Then bType = 0
        cbIDType2.SelectedValue = bType

        txtID2.Text = rowUserSelected("ID2").ToString
        If txtID2.Text.Length = 0 Then txtID2.Text = "0"
        txtSiteCode2.Text = (CUInt(txtID2.Text) >> 16).ToString
        txtUserCode2.Text = ((CUInt(txtID2.Text) And 65535)).ToString


        bType = CType(rowUserSelected("ID_type3"), Byte)         'combobox od licni id
        If bType > cbIDType3.Items.Count - 1 Then bType = 0
        cbIDType3.SelectedValue = bType

        txtID3.Text = rowUserSelected("ID3").ToString
        If txtID3.Text.Length = 0 Then txtID3.Text = "0"
        txtSiteCode3.Text = (CUInt(txtID3.Text) >> 16).ToString
        txtUserCode3.Text = ((CUInt(txtID3.Text) And 65535)).ToString

        Select Case UserGroupType
            Case 0

                ' A DBNull department or an ID missing from gdtDepartments both leave the
                ' department box empty.
                If IsDBNull(rowUserSelected("Department")) = False Then
                    Dim rowAddUser As DataRow = gdtDepartments.Rows.Find(CInt(rowUserSelected("Department")))
                    If rowAddUser Is Nothing Then
                        cbDepartment.Text = ""
                    Else
                        cbDepartment.Text = rowAddUser("Name").ToString
                    End If
                Else
                    cbDepartment.Text = ""
                End If

                ' Levels 1 and 2 are reserved and shown with resource captions; any other level
                ' shows its gdtAL name, or nothing when it has no row.
                Select Case CInt(rowUserSelected.Item("AccessLevel"))
                    Case 1
                        cbAL.Text = My.Resources.ALUnlimited
                    Case 2
                        cbAL.Text = My.Resources.ALNoAccess
                    Case Else
                        If rowAL Is Nothing Then cbAL.Text = "" Else cbAL.Text = rowAL("Name").ToString
                End Select

                Dim dateTMP As Date

                ' Stored dates are clamped to each picker's MinDate and MaxDate because setting
                ' Value outside that range throws; the hour and minute boxes are filled from the
                ' clamped value.
                dateTMP = CDate(rowUserSelected("Start"))
                If dateTMP < dtpStart.MinDate Then dateTMP = dtpStart.MinDate
                If dateTMP > dtpStart.MaxDate Then dateTMP = dtpStart.MaxDate
                dtpStart.Value = dateTMP
                cboxValidFromHour.Text = Format(Hour(dateTMP), "00")
                cboxValidFromMinute.Text = Format(Minute(dateTMP), "00")
                dateTMP = CDate(rowUserSelected("Stop"))
                If dateTMP < dtpEnd.MinDate Then dateTMP = dtpEnd.MinDate
                If dateTMP > dtpEnd.MaxDate Then dateTMP = dtpEnd.MaxDate
                dtpEnd.Value = dateTMP
                cboxValidToHour.Text = Format(Hour(dateTMP), "00")
                cboxValidToMinute.Text = Format(Minute(dateTMP), "00")


                ' Both Nothing and DBNull mean no photo; otherwise the stored bytes are turned
                ' back into an image.
                If IsNothing(rowUserSelected.Item("Foto")) = True Then
                    picFoto.Image = Nothing
                ElseIf IsDBNull(rowUserSelected.Item("Foto")) Then
                    picFoto.Image = Nothing
                Else
                    picFoto.Image = fnImageFromBytes(CType(rowUserSelected.Item("Foto"), Byte()))
                End If

                cbAPB.Checked = CBool(rowUserSelected.Item("APB"))

                Dim txt As TextBox

                ' Each TextBox in both details panels must be named exactly like a gdtUsers
                ' column, because its name is the column key; a renamed box fails here and the
                ' error is skipped.
                For Each txt In tlpDetails.Controls.OfType(Of TextBox)()
                    txt.Text = rowUserSelected.Item(txt.Name).ToString()
                Next txt

                For Each txt In tlpDetails2.Controls.OfType(Of TextBox)()
                    txt.Text = rowUserSelected.Item(txt.Name).ToString()
                Next txt

                ' Any nonzero FCard checks single entry.
                If CInt(rowUserSelected.Item("FCard")) = 0 Then cboxSingleEntry.Checked = False Else cboxSingleEntry.Checked = True

            Case 1
                ' The radio button whose Tag equals FCard is checked; if none matches, the
                ' previous choice stays checked.
                For Each selectRB As RadioButton In flpTA.Controls.OfType(Of RadioButton)()
                    If CInt(selectRB.Tag) = CInt(rowUserSelected("FCard")) Then
                        selectRB.Checked = True
                        Exit For
                    End If
                Next
            Case 2

                Select Case CInt(rowUserSelected.Item("AccessLevel"))
                    Case 1
                        cbAL.Text = My.Resources.ALUnlimited
                    Case 2
                        cbAL.Text = My.Resources.ALNoAccess
                    Case Else
                        If rowAL Is Nothing Then cbAL.Text = "" Else cbAL.Text = rowAL("Name").ToString
                End Select

                ' Here only the date part is used, and there is no clamping to the picker range.
                dtpStart.Value = CType(rowUserSelected("Start"), Date).Date
                dtpEnd.Value = CType(rowUserSelected("Stop"), Date).Date

                For Each selectRB As RadioButton In flpFunction.Controls.OfType(Of RadioButton)()
                    If CInt(selectRB.Tag) = CInt(rowUserSelected("FCard")) Then
                        selectRB.Checked = True
                        Exit For
                    End If
                Next


                ' When rb96 is checked, FO is shown as a counter value in txtCounterValue.
                If rb96.Checked = True Then txtCounterValue.Text = rowUserSelected("FO").ToString  'counter value

        End Select

        ' While btnNew shows the Save caption, the sub returns here, leaving the fingerprint
        ' labels, arrays and workgroup unchanged.
        If btnNew.Text = My.Resources.Save Then Exit Sub
        cboxSearch.Enabled = False                                                  'ne sme da promenat combobox texti
        cboxSearchByID.Enabled = False
        subClearFingerprints()

        Dim lbl As Label
        Dim i As Integer

        ' Ten finger slots map to labels lblF0–lblF9, searched through nested controls, and to
        ' columns Q0–Q9 for quality and F0–F9 for templates. A quality of "0" means no finger, so
        ' the slot gets garrNoFinger instead of the stored bytes.
        For i = 0 To 9
            lbl = tabEnroll.Controls.Find(String.Format("lblF{0}", i), True).OfType(Of Label).First()
            lbl.Text = rowUserSelected("Q" & i.ToString).ToString
            If lbl.Text = "0" Then
                lbl.ImageKey = "FingerOFF"
                arrFingersQuality(i) = CType(0, Byte)
                arrFingers(i) = garrNoFinger
            Else
                lbl.ImageKey = "FingerON"
                arrFingersQuality(i) = CByte(CInt(lbl.Text))
                arrFingers(i) = CType(rowUserSelected("F" & i.ToString), Byte())
            End If
        Next

        ' The search boxes are enabled again only after every finger slot has been loaded.
        cboxSearch.Enabled = True
        cboxSearchByID.Enabled = True

        Dim rowAddWorkGroup As DataRow = gdtWorkgroups.Rows.Find(CInt(rowUserSelected("Workgroup")))

        If UserGroupType = 0 Then
            ' The workgroup is shown only for group type 0; an ID missing from gdtWorkgroups shows
            ' the None caption.
            If rowAddWorkGroup Is Nothing Then cbWorkgroup.Text = My.Resources.None Else cbWorkgroup.Text = rowAddWorkGroup("Name").ToString
        End If

    End Sub

    Private Sub dgvUsers_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvUsers.RowsAdded
        ' After loading, every row added to or removed from the grid updates which buttons are
        ' visible.
        If blnFormLoaded = True Then subButtonsVisibility(9)
    End Sub

    Private Sub dgvUsers_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvUsers.RowsRemoved
        If blnFormLoaded = True Then subButtonsVisibility(9)
    End Sub


    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Setting Handled to the function's result drops the key when the function returns True.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub cmsImage_Opening(sender As Object, e As CancelEventArgs) Handles cmsImage.Opening
        ' Copy and save need a photo, and paste needs both btnSetFoto enabled and an image on the
        ' clipboard, so paste follows the same rule as setting a photo.
        Dim blnHasImage As Boolean = (picFoto.Image IsNot Nothing)
        tsmiCopyImage.Enabled = blnHasImage
        tsmiSaveImageToFile.Enabled = blnHasImage
        tsmiPasteImage.Enabled = (btnSetFoto.Enabled AndAlso Clipboard.ContainsImage)
    End Sub

    Private Sub tsmiCopyImage_Click(sender As Object, e As EventArgs) Handles tsmiCopyImage.Click
        Try
            ' Clipboard failures are ignored without a message.
            Clipboard.SetImage(picFoto.Image)
        Catch
        End Try
    End Sub

    Private Sub tsmiPasteImage_Click(sender As Object, e As EventArgs) Handles tsmiPasteImage.Click
        Try
            If Clipboard.ContainsImage() Then
                ' Pasted images go through subInsertImageToUser, as file images do in
                ' btnSetFoto_Click.
                subInsertImageToUser(Clipboard.GetImage)
            End If
        Catch
        End Try
    End Sub

    Private Sub tsmiSaveImageToFile_Click(sender As Object, e As EventArgs) Handles tsmiSaveImageToFile.Click
        Try
            If IsNothing(picFoto.Image) = False Then
                ' The suggested file name is the user's name, and the photo is always written as
                ' JPEG whatever extension is chosen.
                sfdSaveImage.FileName = txtName.Text
                If (sfdSaveImage.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    Using fs As New FileStream(sfdSaveImage.FileName, FileMode.Create, FileAccess.Write, FileShare.Read)
                        picFoto.Image.Save(fs, Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                End If
                ' Runs even when the dialog is cancelled, so the next save opens in the folder of
                ' the last file name held by the dialog.
                sfdSaveImage.InitialDirectory = Path.GetDirectoryName(sfdSaveImage.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSetFoto_Click(sender As Object, e As EventArgs) Handles btnSetFoto.Click
        Try
            If (ofdFoto.ShowDialog = Windows.Forms.DialogResult.OK) Then
                ' A file that cannot be read as an image raises an error that is caught without
                ' any message.
                subInsertImageToUser(Drawing.Image.FromFile(ofdFoto.FileName))
            End If
        Catch
        End Try
    End Sub

    Private Sub btnUnsetFoto_Click(sender As Object, e As EventArgs) Handles btnUnsetFoto.Click
        picFoto.Image = Nothing
    End Sub

    Private Sub btnWebcam_Click(sender As Object, e As EventArgs) Handles btnWebcam.Click
        ' The camera dialog gets this form as a reference and is shown modally, then disposed by
        ' the Using block.
        Dim objPatreduClick As frmUsers = Me
        Using x As New frmCamera(objPatreduClick)
            x.ShowDialog()
        End Using
    End Sub

    Private Sub btnRenewAccess_Click(sender As Object, e As EventArgs) Handles btnRenewAccess.Click
        On Error Resume Next
        ' The message starts with two fixed header bytes, then the payload length as two bytes
        ' (low byte first), then the payload; a length of 300 is sent as 44, 1.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(115)
        glistMessageForServer.Add(2)

        ' rowShadow is replaced by a new row that carries only RedBr and AccessLevel from the
        ' selected user, with every other column DBNull. The next CellEnter copies the selected
        ' row into it again.
        rowShadow = gdtUsers.NewRow

        For Each col As DataColumn In gdtUsers.Columns
            Select Case col.ColumnName
                Case "RedBr", "AccessLevel"
                    rowShadow(col.ColumnName) = rowUserSelected(col.ColumnName)
                Case Else
                    rowShadow(col.ColumnName) = DBNull.Value
            End Select
        Next
        Dim arrMessageRaw() As Byte = fnSerializeAndCompressDATAROW(rowShadow)

        ' When serialization returns Nothing, nothing is sent and no notification appears.
        If IsNothing(arrMessageRaw) = False Then
            glistMessageForServer.Add(CByte(arrMessageRaw.Count() And &HFF))
            glistMessageForServer.Add(CByte((arrMessageRaw.Count() >> 8) And &HFF))
            glistMessageForServer.AddRange(arrMessageRaw)

            ' A successful send shows an information notice; a failed send shows a disconnection
            ' error that needs OK.
            If frmKomunikacija.fnSendCommandToServer() = True Then
                Dim frmNotificationTmp As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
                frmNotificationTmp.Show()
            Else
                Dim frmNotificationTmp As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmNotificationTmp.Show()
            End If
        End If
    End Sub

    Private Sub rb240_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb240.CheckedChanged
        ' The validity dates and their labels are visible only while rb240 is checked.
        lblValFrom.Visible = rb240.Checked
        lblValTo.Visible = rb240.Checked
        dtpStart.Visible = rb240.Checked
        dtpEnd.Visible = rb240.Checked
    End Sub

    Private Sub rb96_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb96.CheckedChanged
        txtCounterValue.Visible = rb96.Checked
    End Sub

    Private Sub txtId_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtID.KeyPress, txtID3.KeyPress, txtID2.KeyPress, txtID1.KeyPress, txtCounterValue.KeyPress, txtKeycode.KeyPress
        ' allows  0123456789(48-57)  and backspace
        Dim KeyDown As Integer = AscW(e.KeyChar)
        e.Handled = Not (((KeyDown > (47)) And (KeyDown < (58))) Or ((KeyDown = 8))) ' also backspace
    End Sub

    ''' <summary>
    ''' After each key the site and user codes are worked out again from whichever of the four ID
    ''' boxes raised the event; txtTMP is a form field shared by these calls.
    ''' </summary>
    Private Sub txtId_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtID.KeyUp, txtID3.KeyUp, txtID2.KeyUp, txtID1.KeyUp
        txtTMP = CType(sender, TextBox)
        Try
            ' An empty box or a value above the unsigned 32-bit maximum leaves the codes
            ' unchanged, because CUInt cannot hold larger values.
            If txtTMP.TextLength = 0 OrElse CLng(txtTMP.Text) > 4294967295 Then Exit Sub
            Select Case txtTMP.Name
                Case "txtID"
                    txtSiteCode.Text = (CUInt(txtTMP.Text) >> 16).ToString
                    txtUserCode.Text = ((CUInt(txtTMP.Text) And 65535)).ToString
                Case "txtID1"
                    txtSiteCode1.Text = (CUInt(txtTMP.Text) >> 16).ToString
                    txtUserCode1.Text = ((CUInt(txtTMP.Text) And 65535)).ToString
                Case "txtID2"
                    txtSiteCode2.Text = (CUInt(txtTMP.Text) >> 16).ToString
                    txtUserCode2.Text = ((CUInt(txtTMP.Text) And 65535)).ToString
                Case "txtID3"
                    txtSiteCode3.Text = (CUInt(txtTMP.Text) >> 16).ToString
                    txtUserCode3.Text = ((CUInt(txtTMP.Text) And 65535)).ToString
            End Select
        Catch
            ' When CLng fails, for example on text too long for a Long or on non-digit text, the
            ' last character is removed.
            txtTMP.Text = Mid(txtTMP.Text, 1, txtTMP.TextLength - 1)
        End Try
    End Sub


End Class
