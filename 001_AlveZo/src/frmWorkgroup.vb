''' <summary>
''' Edits one workgroup record. On load it fills a grid with readers whose RedBr is above 2, paired
''' with their area and site. For an existing workgroup it then ticks the entry and exit columns
''' from the comma-separated ReadersIn and ReadersOut lists. On save it builds a separate DataRow
''' from the form and joins the ticked reader tags back into those lists. It sends the row to the
''' server as command 200 with subcommand 1 for a new workgroup or 2 for a change, followed by a
''' two-byte length and the serialized row. The shared flag gblnNew selects the path in both Load
''' and Save.
''' </summary>
Public Class frmWorkGroup
    Dim X As Integer, Y As Integer, Z As Integer
    Dim listR As New List(Of String)
    Dim byteX(0) As Byte, byte0() As Byte
    ''' <summary>
    ''' The stored workgroup row found on load; Save copies it as the base of the edited row and
    ''' compares against it.
    ''' </summary>
    Dim rowWG As DataRow
    Private Sub frmWorkGroup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Re-enables the user tree that Load disables, so the tree cannot change selection while
        ' this form is open.
        frmMain.tvUsers.Enabled = True
    End Sub
    Private Sub frmWorkGroup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With On Error Resume Next, any failing statement in Load is skipped and the next one
        ' runs.
        On Error Resume Next
        frmMain.tvUsers.Enabled = False
        Me.dgvReaders.Rows.Clear()
        For Each RowSite As DataRow In gdtSites.Rows
            For Each rowArea As DataRow In gdtAreas.Rows
                For Each rowReader As DataRow In gdtReaders.Rows
                    If rowReader("RedBr") > 2 Then
                        ' A reader joins an area through AreaEnter, and the area joins a site by
                        ' comparing Site as strings, so a reader appears once for each matching
                        ' area and site pair.
                        If rowReader("AreaEnter") = rowArea("RedBr") And rowArea("Site").ToString = RowSite("RedBr").ToString Then
                            Me.dgvReaders.Rows.Add(False, False, rowReader("Name").ToString, rowArea("Name").ToString, RowSite("Name").ToString)
                            ' The row Tag holds the reader's RedBr as text; this is the key
                            ' matched against the stored lists and written back on save.
                            Me.dgvReaders.Rows(Me.dgvReaders.RowCount - 1).Tag = rowReader("RedBr").ToString
                        End If
                    End If
                Next
            Next
        Next
        If gblnNew Then
            Me.Text = My.Resources.NewWorkgroup
            Me.txtName.Clear()
        Else
            ' The selected tree node's Name must hold the workgroup's key as an integer string.
            rowWG = gdtWorkgroups.Rows.Find(CInt(frmMain.tvUsers.SelectedNode.Name))
            If Not rowWG Is Nothing Then
                Me.Text = rowWG("Name").ToString
                Me.txtName.Text = Me.Text
                Me.cbUseTACodes.Checked = CType(rowWG("TACodes"), Boolean)
                For Each RowReader As DataGridViewRow In Me.dgvReaders.Rows
                    ' For example, ReadersIn "3,5" ticks column 0 on the rows tagged "3" and "5";
                    ' Exit For stops at the first match.
                    For Each X As String In Split(rowWG("ReadersIn").ToString, ",")
                        If X = RowReader.Tag.ToString Then
                            RowReader.Cells(0).Value = True
                            Exit For
                        End If
                    Next
                Next
                For Each RowReader As DataGridViewRow In Me.dgvReaders.Rows
                    For Each X As String In Split(rowWG("ReadersOut").ToString, ",")
                        If X = RowReader.Tag.ToString Then
                            RowReader.Cells(1).Value = True
                            Exit For
                        End If
                    Next
                Next
            Else
                Me.Close()
            End If
        End If
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        On Error Resume Next
        If Me.txtName.TextLength = 0 Then
            Dim notf As New frmNotification(NotificationType.error, My.Resources.Poraka119, NotificationDialogType.OK, False, Nothing)
            notf.Show()
            ActiveControl = Me.txtName
        Else
            ' For an edit, ItemArray copies every column from rowWG, so columns the form does not
            ' show keep their values.
            Dim ro As DataRow = gdtWorkgroups.NewRow
            If gblnNew Then
                ro("RedBr") = 0
            Else
                ro.ItemArray = rowWG.ItemArray
            End If
            ro("Name") = Trim(txtName.Text)
            ro("TACodes") = cbUseTACodes.Checked
            listR.Clear()
            ' Collects the tags of rows ticked in column 0, so rows tagged 3 and 7 give "3,7".
            For X = 0 To dgvReaders.RowCount - 1
                If CType(dgvReaders(0, X).Value, Boolean) = True Then
                    listR.Add(dgvReaders.Rows(X).Tag.ToString)
                End If
            Next
            If listR.Count > 0 Then
                ro("ReadersIn") = Join(listR.ToArray, ",")
            Else
                ro("ReadersIn") = ""
            End If
            listR.Clear()
            For X = 0 To dgvReaders.RowCount - 1
                If CType(dgvReaders(1, X).Value, Boolean) = True Then
                    listR.Add(dgvReaders.Rows(X).Tag.ToString)
                End If
            Next
            If listR.Count > 0 Then
                ro("ReadersOut") = Join(listR.ToArray, ",")
            Else
                ro("ReadersOut") = ""
            End If
            If gblnNew Then
                glistMessageForServer.Clear()
                glistMessageForServer.Add(200)
                glistMessageForServer.Add(1)
                byteX = fnSerializeAndCompressDATAROW(ro)
                ' If serialization returns Nothing, no message is sent, yet the form still closes
                ' below.
                If Not IsNothing(byteX) Then
                    ' The length goes low byte first; a 300-byte row gives 44 then 1.
                    glistMessageForServer.Add(byteX.Count And &HFF)
                    glistMessageForServer.Add((byteX.Count >> 8) And &HFF)
                    glistMessageForServer.AddRange(byteX)
                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        ' SHOW NOTIFICATION ABOUT SERVER CONNECTION 
                        Dim notf As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        notf.Show()
                    End If
                End If
            Else
                ' The change message is sent only when this comparison of the stored and edited
                ' rows reports a difference; otherwise the user sees a no-changes notice.
                If fnHasChangesInDATAROW_PutNULLs(rowWG, ro) Then
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(200)
                    glistMessageForServer.Add(2)
                    byteX = fnSerializeAndCompressDATAROW(ro)
                    If Not IsNothing(byteX) Then
                        glistMessageForServer.Add(byteX.Count And &HFF)
                        glistMessageForServer.Add((byteX.Count >> 8) And &HFF)
                        glistMessageForServer.AddRange(byteX)
                        If Not frmKomunikacija.fnSendCommandToServer() Then
                            ' SHOW NOTIFICATION ABOUT SERVER CONNECTION 
                            Dim notf As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                            notf.Show()
                        End If
                    End If
                Else
                    Dim notf As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                    notf.Show()
                End If
            End If
            ' Once a name is entered, the form closes after the save attempt whether or not the
            ' send succeeded.
            Me.Close()
        End If
    End Sub
    Sub New()
        InitializeComponent()
        Call subResourcesInitialization(Me, 0, MyBase.Name)
        Call subResourcesInitialization(Me.components, 7, MyBase.Name)
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' Setting Handled to the check's result drops a keystroke the check rejects.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the workgroups topic in the help file; any failure is shown as a notification
            ' instead.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "workgroups.html")
        Catch ex As Exception
            Dim notf As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            notf.Show()
        End Try
    End Sub
End Class
