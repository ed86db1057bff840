''' <summary>
''' A form for editing the shared server table gdtServersFile. The form lists each server by name in
''' a grid and in a default-server combo, and selecting a grid row copies that server's fields into
''' the parameter boxes through subFillParameters. The New and Edit buttons switch into an OK mode
''' that locks the grid and the combo until the entry is validated or cancelled, and all changes
''' stay pending in the in-memory table. Save accepts the changes, marks the default row, rebuilds
''' the main form's connect menu and writes the serialized, compressed table to srv.txt; closing the
''' form rejects any change that was not accepted.
''' </summary>
Public Class frmServers
    ''' <summary>
    ''' Path of the file that Save overwrites; it sits in the application directory.
    ''' </summary>
    Dim Q As String = My.Application.Info.DirectoryPath & "\srv.txt"
    ''' <summary>
    ''' Scratch value used only by txtPort_KeyPress.
    ''' </summary>
    Dim X As Integer
    ''' <summary>
    ''' Stays False while Load fills the grid, so the row-event handlers and subFillParameters do
    ''' nothing until the lists are complete.
    ''' </summary>
    Dim blnFormLoaded As Boolean = False
    ''' <summary>
    ''' Shared between calls: Edit's first click finds the row here, and its OK click writes into
    ''' that same row. The grid is disabled in between, so the selection cannot move.
    ''' </summary>
    Dim rowServer As DataRow

    Public Sub New()
        InitializeComponent()
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(CObj(components), 7, Me.Name)
    End Sub

    Private Sub frmServers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' RejectChanges undoes every add, edit and delete made since the last AcceptChanges, and
        ' restores deleted rows. After a successful Save it has nothing left to undo.
        gdtServersFile.RejectChanges()
    End Sub

    Private Sub frmServers_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Both lists are rebuilt from the table, with None first so the combo always has a
        ' no-default choice. If several rows are marked Default, the last one wins.
        cbDefaultServer.Items.Clear()
        dgvServers.Rows.Clear()
        cbDefaultServer.Items.Add(My.Resources.None)
        cbDefaultServer.Text = My.Resources.None
        For Each row As DataRow In gdtServersFile.Rows
            dgvServers.Rows.Add(row.Item("Name").ToString)
            cbDefaultServer.Items.Add(row.Item("Name").ToString)
            ' Default holds the text "True" or "False", as Save writes it, which CBool converts
            ' back.
            If CBool(row.Item("Default")) Then cbDefaultServer.Text = row.Item("Name").ToString
        Next
        ' Set only after the fill, so RowsAdded ignored the rows added above.
        blnFormLoaded = True
        btnCancel.Visible = False
        btnDelete.Visible = dgvServers.RowCount > 0
        btnEdit.Visible = dgvServers.RowCount > 0
        btnClearCache.Enabled = False
        ' Mono raises the first row's CellEnter while the grid is filled (before blnFormLoaded),
        ' not when the grid takes the focus: the selected row is shown here.
        subFillParameters()
    End Sub

    Private Sub dgvServers_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvServers.CellEnter
        subFillParameters()
    End Sub

    ''' <summary>
    ''' Finds the selected grid name in the table with Rows.Find, so Name must be the table's
    ''' primary key, and copies the row into the boxes. Clear Cache is enabled only when the row is
    ''' found. An empty grid clears the boxes instead.
    ''' </summary>
    Private Sub subFillParameters()
        If blnFormLoaded = True Then
            btnClearCache.Enabled = False
            If dgvServers.Rows.Count > 0 Then
                btnDelete.Visible = True
                rowServer = gdtServersFile.Rows.Find(dgvServers.CurrentRow.Cells("colName").Value.ToString)
                If IsNothing(rowServer) = False Then
                    txtName.Text = rowServer.Item("Name").ToString
                    txtIP.Text = rowServer.Item("IP").ToString
                    ' Changing chkLocal runs chkLocal_CheckedChanged, which hides the IP box when
                    ' the address is the loopback one and shows it otherwise.
                    chkLocal.Checked = txtIP.Text = "127.0.0.1"
                    txtPort.Text = rowServer.Item("Port").ToString
                    ' User and Password are shown only for auto-logon servers; otherwise they are
                    ' blanked, matching how New and Edit store them.
                    chkAutoLogon.Checked = CBool(rowServer.Item("AutoLogon"))
                    If chkAutoLogon.Checked Then
                        txtUser.Text = rowServer.Item("User").ToString
                        txtPassword.Text = rowServer.Item("Password").ToString
                    Else
                        txtUser.Text = ""
                        txtPassword.Text = ""
                    End If
                    btnClearCache.Enabled = True
                End If
            Else
                btnDelete.Visible = False
                txtName.Clear()
                txtIP.Clear()
                txtPort.Clear()
                chkAutoLogon.Checked = False
                txtUser.Clear()
                txtPassword.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' After loading, any added row means there is something to edit or delete.
    ''' </summary>
    Private Sub dgvServers_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvServers.RowsAdded
        If blnFormLoaded = True Then
            btnDelete.Visible = True
            btnEdit.Visible = True
        End If
    End Sub

    Private Sub dgvServers_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvServers.RowsRemoved
        If blnFormLoaded = True Then
            btnDelete.Visible = dgvServers.RowCount > 0
            btnEdit.Visible = dgvServers.RowCount > 0
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        ' With this statement, an error in any later statement is skipped and the handler goes on
        ' with the next statement.
        On Error Resume Next
        btnClearCache.Enabled = False
        ' The button's caption serves as its mode: the New1 text starts a blank entry, and the OK
        ' text commits it.
        Select Case btnNew.Text
            Case My.Resources.New1
                gbServerParameters.Enabled = True
                btnNew.Text = My.Resources.OK
                btnCancel.Visible = True
                btnDelete.Visible = False
                btnEdit.Visible = False
                btnSave.Visible = False
                txtName.Text = ""
                txtIP.Text = ""
                txtPort.Text = ""
                chkAutoLogon.Checked = False
                txtUser.Text = ""
                txtPassword.Text = ""
                dgvServers.Enabled = False
                cbDefaultServer.Enabled = False
                chkLocal.Checked = False
                Me.ActiveControl = txtName
            Case Else
                ' The first empty required box takes the focus and the form stays in OK mode. User
                ' and Password are required only with auto-logon.
                If txtName.TextLength = 0 Then Me.ActiveControl = txtName : Exit Sub
                If txtIP.TextLength = 0 Then Me.ActiveControl = txtIP : Exit Sub
                If txtPort.TextLength = 0 Then Me.ActiveControl = txtPort : Exit Sub
                If chkAutoLogon.Checked Then
                    If txtUser.TextLength = 0 Then Me.ActiveControl = txtUser : Exit Sub
                    If txtPassword.TextLength = 0 Then Me.ActiveControl = txtPassword : Exit Sub
                End If
                Dim blnDuplicateServer As Boolean = False
                ' Names are compared against the grid as exact strings; the name is the only link
                ' between the grid, the combo and the table.
                For Each row As DataGridViewRow In dgvServers.Rows
                    If row.Cells("colName").Value.ToString = txtName.Text Then
                        blnDuplicateServer = True
                        Exit For
                    End If
                Next
                If blnDuplicateServer Then
                    Dim v As New frmNotification(NotificationType.error, My.Resources.DuplicateServerName, NotificationDialogType.OK, False, Nothing)
                    v.Show() : Exit Sub
                End If
                rowServer = gdtServersFile.NewRow
                rowServer("Name") = txtName.Text
                rowServer("IP") = txtIP.Text
                rowServer("Port") = txtPort.Text
                ' AutoLogon is stored as "True"/"False" text, which CBool reads back in
                ' subFillParameters.
                rowServer("AutoLogon") = chkAutoLogon.Checked.ToString
                If chkAutoLogon.Checked Then
                    rowServer("User") = txtUser.Text
                    rowServer("Password") = txtPassword.Text
                Else
                    rowServer("User") = ""
                    rowServer("Password") = ""
                End If
                ' The table, the grid and the combo get the same name, which keeps the three lists
                ' in step.
                gdtServersFile.Rows.Add(rowServer)
                dgvServers.Rows.Add(txtName.Text)
                cbDefaultServer.Items.Add(txtName.Text)
                ' Rows.Add appends, so the new server is the last row; with 3 existing rows it
                ' lands at index 3. Making that row current lets subFillParameters show it.
                dgvServers.CurrentCell = dgvServers.Rows(dgvServers.RowCount - 1).Cells("colName")
                subFillParameters()
                ' The new row stays pending in the table; it is lost on close unless Save is
                ' pressed.
                gbServerParameters.Enabled = False
                btnNew.Text = My.Resources.New1
                btnCancel.Visible = False
                btnSave.Visible = True
                dgvServers.Enabled = True
                cbDefaultServer.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Refilling from the selected row discards typed text. Edit writes nothing to the row before
    ''' OK, so cancelling leaves it untouched. Both New and Edit captions are reset, whichever mode
    ''' was active.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        subFillParameters()
        gbServerParameters.Enabled = False
        btnNew.Text = My.Resources.New1
        btnEdit.Text = My.Resources.Edit
        btnCancel.Visible = False
        btnDelete.Visible = dgvServers.RowCount > 0
        btnEdit.Visible = dgvServers.RowCount > 0
        btnNew.Visible = True
        btnSave.Visible = True
        dgvServers.Enabled = True
        cbDefaultServer.Enabled = True
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress, txtUser.KeyPress
        ' Returning True from fnCheckNameBoxKeypress sets Handled, which drops the typed
        ' character.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub txtPort_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPort.KeyPress
        ' Only digits (codes 48 to 57) and backspace (8) get through. And binds tighter than Or,
        ' so the test reads (X>47 And X<58) Or X=8; for example "a" (97) is rejected.
        X = AscW(e.KeyChar)
        e.Handled = Not ((X > 47 And X < 58 Or X = 8))
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' The first AcceptChanges removes the rows marked Deleted; reading a deleted row's
            ' items in the loop below would throw.
            gdtServersFile.AcceptChanges()
            ' The main form's connect menu is rebuilt with one item per remaining server name.
            frmMain.tsmiConnectToServer.DropDownItems.Clear()
            For Each row As DataRow In gdtServersFile.Rows
                rowServer = row
                ' A row is marked default only when its name matches the combo text, so choosing
                ' None leaves every row False.
                If rowServer.Item("Name").ToString = cbDefaultServer.Text Then
                    rowServer.Item("Default") = "True"
                Else
                    rowServer.Item("Default") = "False"
                End If
                frmMain.tsmiConnectToServer.DropDownItems.Add(row("Name").ToString)
            Next row
            ' The second AcceptChanges commits the Default values, so the RejectChanges run on
            ' close keeps them.
            gdtServersFile.AcceptChanges()
            ' The whole table is serialized and replaces the file's contents.
            Dim myArray As Byte() = fnSerializeAndCompressDATATABLE(gdtServersFile)
            System.IO.File.WriteAllBytes(Q, myArray)
        Catch ex As Exception
            Dim v As New frmNotification(NotificationType.error, My.Resources.ErrorSavingServers & vbNewLine & ex.ToString, NotificationDialogType.OK, False, Nothing)
            v.Show()
        End Try
        ' The form closes whether or not the write succeeded.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works in two modes like New: the first click loads the selected row into rowServer and
    ''' unlocks the boxes, and the OK click validates them and writes them into that row.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        If btnEdit.Text = My.Resources.Edit Then
            rowServer = gdtServersFile.Rows.Find(dgvServers.CurrentRow.Cells("colName").Value.ToString)
            If IsNothing(rowServer) = False Then
                gbServerParameters.Enabled = True
                btnEdit.Text = My.Resources.OK
                btnCancel.Visible = True
                btnDelete.Visible = False
                btnNew.Visible = False
                btnSave.Visible = False
                btnClearCache.Enabled = False
                dgvServers.Enabled = False
                cbDefaultServer.Enabled = False
            End If
        Else
            If txtName.TextLength = 0 Then Me.ActiveControl = txtName : Exit Sub
            If txtIP.TextLength = 0 Then Me.ActiveControl = txtIP : Exit Sub
            If txtPort.TextLength = 0 Then Me.ActiveControl = txtPort : Exit Sub
            If chkAutoLogon.Checked Then
                If txtUser.TextLength = 0 Then Me.ActiveControl = txtUser : Exit Sub
                If txtPassword.TextLength = 0 Then Me.ActiveControl = txtPassword : Exit Sub
            End If
            ' The old name is needed to find the grid cell and the combo item to rename, since the
            ' row's Name is overwritten below.
            Dim strServerOriginalName As String = rowServer("Name").ToString
            ' The duplicate check runs only on a rename, because the row's own unchanged name
            ' would always match itself.
            If strServerOriginalName <> txtName.Text Then
                Dim blnDuplicateServer As Boolean = False
                For Each row As DataGridViewRow In dgvServers.Rows
                    If row.Cells("colName").Value.ToString = txtName.Text Then
                        blnDuplicateServer = True
                        Exit For
                    End If
                Next
                If blnDuplicateServer Then
                    Dim v As New frmNotification(NotificationType.error, My.Resources.DuplicateServerName, NotificationDialogType.OK, False, Nothing)
                    v.Show() : Exit Sub
                End If
                rowServer("Name") = txtName.Text
                For Each row As DataGridViewRow In dgvServers.Rows
                    If row.Cells("colName").Value.ToString = strServerOriginalName Then row.Cells("colName").Value = rowServer("Name").ToString
                Next row
                ' Whether the old name was the default is recorded before its item is removed from
                ' the combo. For example, renaming default "A" to "B" removes A, adds B and sets
                ' the text to B, so Save marks B as default.
                Dim blnDefaultSever As Boolean = (cbDefaultServer.Text = strServerOriginalName)
                cbDefaultServer.Items.Remove(strServerOriginalName)
                cbDefaultServer.Items.Add(txtName.Text)
                If blnDefaultSever Then cbDefaultServer.Text = txtName.Text
            End If
            ' These writes stay pending until Save; closing without saving rejects them.
            rowServer("IP") = txtIP.Text
            rowServer("Port") = txtPort.Text
            rowServer("AutoLogon") = chkAutoLogon.Checked.ToString
            If chkAutoLogon.Checked Then
                rowServer("User") = txtUser.Text
                rowServer("Password") = txtPassword.Text
            Else
                rowServer("User") = ""
                rowServer("Password") = ""
            End If
            gbServerParameters.Enabled = False
            btnEdit.Text = My.Resources.Edit
            btnCancel.Visible = False
            ' The edited row still exists, so Delete and Edit return.
            btnDelete.Visible = True
            btnEdit.Visible = True
            btnSave.Visible = True
            btnNew.Visible = True
            btnClearCache.Enabled = True
            dgvServers.Enabled = True
            cbDefaultServer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the default if it pointed at this server, removes the combo item and marks the row
    ''' Deleted. Save's AcceptChanges then removes the row, while closing without saving restores
    ''' it.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        btnClearCache.Enabled = False
        If dgvServers.RowCount > 0 Then
            rowServer = gdtServersFile.Rows.Find(dgvServers.CurrentRow.Cells("colName").Value.ToString)
            If IsNothing(rowServer) = False Then
                If cbDefaultServer.Text = rowServer("Name").ToString Then cbDefaultServer.Text = My.Resources.None
                cbDefaultServer.Items.Remove(rowServer("Name").ToString)
                rowServer.Delete()
            End If
            ' The grid row is removed even when no table row matched, and RowsRemoved then updates
            ' the buttons.
            dgvServers.Rows.RemoveAt(dgvServers.CurrentRow.Index)
            ' Once the last server is gone, no row is left to display, so the boxes are blanked.
            If dgvServers.RowCount = 0 Then
                txtName.Text = ""
                txtIP.Text = ""
                txtPort.Text = ""
                chkAutoLogon.Checked = False
                txtUser.Text = ""
                txtPassword.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The credential boxes can be edited only while auto-logon is on.
    ''' </summary>
    Private Sub chbAutoLogon_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoLogon.CheckedChanged
        txtUser.Enabled = chkAutoLogon.Checked
        txtPassword.Enabled = chkAutoLogon.Checked
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes the folder Servers\&lt;name&gt; under the application directory,
    ''' using the name in the box. The button is enabled only after a row was shown or an edit was
    ''' committed. Errors are logged through subAddEventToTable rather than shown.
    ''' </summary>
    Private Sub btnClearCache_Click(sender As Object, e As EventArgs) Handles btnClearCache.Click
        Try
            Dim v As New frmNotification(NotificationType.question, My.Resources.DeleteCacheFiles & ": " & txtName.Text, NotificationDialogType.Yes_No, False, Nothing)
            If v.ShowDialog <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\Servers\" & txtName.Text) Then
                My.Computer.FileSystem.DeleteDirectory(My.Application.Info.DirectoryPath & "\Servers\" & txtName.Text, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
        Catch ex As Exception
            Call subAddEventToTable(Now(), System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub chkLocal_CheckedChanged(sender As Object, e As EventArgs) Handles chkLocal.CheckedChanged
        Select Case True
            Case chkLocal.Checked : Me.txtIP.Text = "127.0.0.1" : Me.txtIP.Visible = False
            Case Else : Me.txtIP.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Opens the servers.html topic in gstrHelpFile; any failure is reported in a notification.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "servers.html")
        Catch ex As Exception
            Dim v As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            v.Show()
        End Try
    End Sub
End Class
