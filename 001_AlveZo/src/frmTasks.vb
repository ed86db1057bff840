''' <summary>
''' Lets the user view, add, edit, delete and test scheduled tasks held in the shared table
''' gdtTasks, with gdtReports supplying the report choices. The constructor fills the combo boxes
''' before blnFormLoaded is set, so the change handlers ignore those early events. Load then lists
''' each task in the grid with its RedBr in the row Tag, and subFillParameters copies the selected
''' task into the controls through the cbTask and cbRepeat handlers, which read rowTaskSelected
''' unless blnNew is set. Saving builds a detached copy in rowShadow and serializes it into
''' glistMessageForServer for frmKomunikacija. Deleting and testing likewise send only the task key,
''' and this form never changes gdtTasks or the grid rows itself.
''' </summary>
Public Class frmTasks

    ''' <summary>
    ''' rowTaskSelected is the gdtTasks row shown in the controls, rowReport its report in
    ''' gdtReports, and rowShadow the detached row built on save and sent to the server.
    ''' </summary>
    Private rowTaskSelected As DataRow, rowReport As DataRow, rowShadow As DataRow
    Private dtFileTypes As DataTable, dtWeekdays As DataTable
    ''' <summary>
    ''' Stays False through the constructor, so the Text and SelectedValue settings there do not run
    ''' the handlers that read rowTaskSelected before any task is chosen.
    ''' </summary>
    Private blnFormLoaded As Boolean = False
    ''' <summary>
    ''' When True, the cbTask and cbRepeat handlers load default values instead of reading
    ''' rowTaskSelected, and saving sends an add request rather than an edit.
    ''' </summary>
    Friend blnNew As Boolean = False

    Private Sub frmTasksClient_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Turns the main form's scheduled-tasks menu item back on when this window closes.
        frmMain.tsmiScheduled_Tasks.Enabled = True

    End Sub

    Public Sub New()

        ' Any line that throws is skipped and the constructor goes on, so one bad resource lookup
        ' does not stop the form from opening.
        On Error Resume Next

        InitializeComponent()
        Dim intCounter As Integer

        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(components, 7, Me.Name)

        For intCounter = 1 To 3

            ' Items are the resource strings Tasks1 to Tasks3 and Repeat1 to Repeat3. The handlers
            ' compare the combo Text with these same strings, so the displayed text decides the
            ' task kind and the repeat kind.
            cbTask.Items.Add(My.Resources.ResourceManager.GetString("Tasks" & intCounter.ToString))
            cbRepeat.Items.Add(My.Resources.ResourceManager.GetString("Repeat" & intCounter.ToString))

        Next

        For intCounter = 0 To 23

            cbHour.Items.Add(Format(intCounter, "00"))
            ' Adds "01" to "24" while the counter runs from 0 to 23. The next loop adds 25 to 31,
            ' so the list covers every day from 01 to 31.
            cbDayInMonth.Items.Add(Format(intCounter + 1, "00"))

        Next

        For intCounter = 25 To 31

            cbDayInMonth.Items.Add(intCounter)

        Next

        dtFileTypes = New DataTable
        dtFileTypes.Columns.Add("RedBr", Type.GetType("System.Int32"))
        dtFileTypes.Columns.Add("FileType", Type.GetType("System.String"))
        ' The primary key on RedBr allows cbFileType.SelectedValue to be set by number, from 1 to
        ' 15.
        dtFileTypes.PrimaryKey = {dtFileTypes.Columns("RedBr")}

        For intCounter = 1 To 15

            Dim rowFT As DataRow

            rowFT = dtFileTypes.NewRow
            rowFT("RedBr") = intCounter
            rowFT("FileType") = My.Resources.ResourceManager.GetString("Export" & intCounter.ToString)

            dtFileTypes.Rows.Add(rowFT)

        Next

        dtFileTypes.AcceptChanges()

        ' Binding makes SelectedValue the RedBr number written to the FileType column, while the
        ' user sees the localized text from resources Export1 to Export15.
        cbFileType.DataSource = dtFileTypes
        cbFileType.DisplayMember = "FileType"
        cbFileType.ValueMember = "RedBr"

        dtWeekdays = New DataTable
        dtWeekdays.Columns.Add("RedBr", Type.GetType("System.Int32"))
        dtWeekdays.Columns.Add("Weekday", Type.GetType("System.String"))
        dtWeekdays.PrimaryKey = {dtWeekdays.Columns("RedBr")}

        For intCounter = 1 To 7

            Dim rowWD As DataRow

            rowWD = dtWeekdays.NewRow
            rowWD("RedBr") = intCounter
            ' The resource key is one ahead of the value, so weekday value 1 shows resource D2 and
            ' value 7 shows D8.
            rowWD("Weekday") = My.Resources.ResourceManager.GetString("D" & (intCounter + 1).ToString)

            dtWeekdays.Rows.Add(rowWD)

        Next

        dtWeekdays.AcceptChanges()

        cbWeekday.DataSource = dtWeekdays
        cbWeekday.DisplayMember = "Weekday"
        cbWeekday.ValueMember = "RedBr"

        ' Starts at index 1, so entry 0 of gstrLanguageFull is never offered. The save code
        ' searches the same range, so a combo position always matches a stored Jazik number.
        For intCounter = 1 To gstrLanguageFull.Length - 1
            cbLanguage.Items.Add(gstrLanguageFull(intCounter))
        Next

        cbLanguage.Text = gstrLanguageFull(gstrLanguageNumber)
        cbTask.Text = My.Resources.Tasks1
        cbHour.Text = "01"
        cbDayInMonth.Text = "01"
        cbWeekday.SelectedValue = 1
        cbRepeat.Text = My.Resources.Repeat3
        ' File type 5 is the default used throughout the form whenever no other type applies.
        cbFileType.SelectedValue = 5


    End Sub

    Private Sub frmTasksClient_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        On Error Resume Next

        ' The grid is rebuilt from gdtTasks each time the form loads, so it shows only the rows
        ' that table holds at that moment.
        dgvTasks.Rows.Clear()

        For Each rowTask As DataRow In gdtTasks.Rows

            Dim rowNew As DataGridViewRow

            rowNew = New DataGridViewRow

            rowNew.CreateCells(dgvTasks, rowTask("Name").ToString)
            ' The Tag keeps the task's RedBr, which subFillParameters, delete and test use to find
            ' the task or send its key.
            rowNew.Tag = CInt(rowTask("RedBr"))

            dgvTasks.Rows.Add(rowNew)

        Next

        cbReport.Items.Clear()
        ' With this binding, cbReport.SelectedValue is the report's RedBr, which is saved in the
        ' task's Report column.
        cbReport.DataSource = gdtReports
        cbReport.DisplayMember = "Name"
        cbReport.ValueMember = "RedBr"

        gbParameters.Enabled = False

        btnChange.Text = My.Resources.Edit
        btnChange.Enabled = (dgvTasks.Rows.Count > 0)
        btnDelete.Enabled = (dgvTasks.Rows.Count > 0)
        btnCancel.Enabled = False

        ' From here on, the combo handlers act on the user's choices.
        blnFormLoaded = True
        btnTest.Visible = False
        ' The row selected on opening gets no CellEnter under Mono: its task is filled in here.
        subFillParameters()

    End Sub

    Private Sub dgvTasks_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTasks.CellEnter

        subFillParameters()

    End Sub

    ''' <summary>
    ''' Copies the task under the grid's current row into the controls. gdtTasks.Rows.Find needs a
    ''' primary key, so RedBr must be that table's key. If the grid is empty or the key is not
    ''' found, the controls keep their last values.
    ''' </summary>
    Private Sub subFillParameters()

        On Error Resume Next

        If blnFormLoaded Then

            If dgvTasks.Rows.Count > 0 Then

                rowTaskSelected = gdtTasks.Rows.Find(dgvTasks.Rows(dgvTasks.CurrentRow.Index).Tag)

                If IsNothing(rowTaskSelected) Then

                    Exit Sub

                Else

                    chkEnabled.Checked = CBool(rowTaskSelected("EnableTask"))
                    txtName.Text = rowTaskSelected("Name").ToString

                    If IsDBNull(rowTaskSelected("LastPerformed")) Then
                        ' A null LastPerformed cannot be shown by the date picker, so a fixed date
                        ' is used instead of leaving the old value.
                        dtpLastPerformed.Value = DateSerial(2099, 12, 31)
                    Else
                        dtpLastPerformed.Value = CDate(rowTaskSelected("LastPerformed"))
                    End If

                    ' Setting Text to the value the combo already shows raises no
                    ' SelectedIndexChanged. In that case the handler is called directly, so the
                    ' dependent controls are still refreshed for this task.
                    If cbTask.Text = My.Resources.ResourceManager.GetString("Tasks" & rowTaskSelected("Tip").ToString) Then
                        cbTask_SelectedIndexChanged(Nothing, Nothing)
                    Else
                        cbTask.Text = My.Resources.ResourceManager.GetString("Tasks" & rowTaskSelected("Tip").ToString)
                    End If

                    If cbRepeat.Text = My.Resources.ResourceManager.GetString("Repeat" & rowTaskSelected("Repeat").ToString) Then
                        cbRepeat_SelectedIndexChanged(Nothing, Nothing)
                    Else
                        cbRepeat.Text = My.Resources.ResourceManager.GetString("Repeat" & rowTaskSelected("Repeat").ToString)
                    End If

                    cbHour.Text = Format(CInt(rowTaskSelected("Saat")), "00")

                    ' If no report has this key, cbReport keeps its previous selection.
                    rowReport = gdtReports.Rows.Find(rowTaskSelected("Report"))
                    If Not IsNothing(rowReport) Then
                        cbReport.SelectedValue = rowReport("RedBr")
                    End If

                    ' Only mail export (Tip 2) and automatic export (Tip 3) use a file type. A
                    ' server-function task leaves the combo at the value its cbTask handler set.
                    Select Case rowTaskSelected("Tip").ToString

                        Case "2", "3"

                            cbFileType.SelectedValue = CInt(rowTaskSelected("FileType"))

                    End Select

                    ' Jazik is used directly as an index into gstrLanguageFull, which matches the
                    ' numbering used by the save code.
                    cbLanguage.Text = gstrLanguageFull(CInt(rowTaskSelected("Jazik")))

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the weekday or the day-of-month picker to match the repeat kind. For an existing task
    ''' it loads the stored DenVoNedela or DenVoMesec, and for a new task it loads 1 or "01".
    ''' </summary>
    Private Sub cbRepeat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRepeat.SelectedIndexChanged

        On Error Resume Next

        If blnFormLoaded Then

            Select Case cbRepeat.Text

                Case My.Resources.Repeat1

                    cbWeekday.Visible = False
                    lblWeekday.Visible = False
                    cbDayInMonth.Visible = False
                    lblDayInMonth.Visible = False

                Case My.Resources.Repeat2

                    cbWeekday.Visible = True
                    lblWeekday.Visible = True
                    cbDayInMonth.Visible = False
                    lblDayInMonth.Visible = False

                    If blnNew Then
                        cbWeekday.SelectedValue = 1
                    Else
                        cbWeekday.SelectedValue = CInt(rowTaskSelected("DenVoNedela"))
                    End If

                Case My.Resources.Repeat3 'Monthly

                    cbWeekday.Visible = False
                    lblWeekday.Visible = False
                    cbDayInMonth.Visible = True
                    lblDayInMonth.Visible = True

                    If blnNew Then
                        cbDayInMonth.Text = "01"
                    Else
                        ' A stored 7 is shown as "07" to match the padded list items.
                        cbDayInMonth.Text = Format(CInt(rowTaskSelected("DenVoMesec")), "00")
                    End If

            End Select

        End If

    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click

        On Error Resume Next

        ' Set before the combos change below, so their handlers fill defaults instead of copying
        ' the task that was selected.
        blnNew = True

        gbParameters.Enabled = True
        ' Disabling the grid stops CellEnter from loading another task into the controls while the
        ' new one is typed.
        dgvTasks.Enabled = False

        btnAdd.Enabled = False
        btnChange.Text = My.Resources.Save
        btnChange.Enabled = True
        btnCancel.Enabled = True
        btnDelete.Enabled = False

        rowShadow = gdtTasks.NewRow()

        chkEnabled.Enabled = True
        txtName.Text = ""

        ' The same rule as in subFillParameters applies: if the text is unchanged, the handler is
        ' called directly.
        If cbTask.Text = My.Resources.Tasks1 Then
            cbTask_SelectedIndexChanged(Nothing, Nothing)
        Else
            cbTask.Text = My.Resources.Tasks1
        End If

        If cbRepeat.Text = My.Resources.Repeat3 Then
            cbRepeat_SelectedIndexChanged(Nothing, Nothing)
        Else
            cbRepeat.Text = My.Resources.Repeat3
        End If

        dtpLastPerformed.Value = Now

        Me.ActiveControl = txtName

    End Sub

    ''' <summary>
    ''' Shows the controls each task kind needs. Server function hides report, file type and mail.
    ''' Mail export shows all three and, for an existing task, loads its addresses. Automatic export
    ''' shows report and file type only.
    ''' </summary>
    Private Sub cbTask_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTask.SelectedIndexChanged

        On Error Resume Next

        If blnFormLoaded Then

            Select Case cbTask.Text

                Case My.Resources.Tasks1 'Server function

                    lblReport.Visible = False
                    cbReport.Visible = False
                    lblFileType.Visible = False
                    cbFileType.Visible = False
                    ' Resets the hidden file type to 5, which matches the FileType the save code
                    ' writes for this kind of task.
                    cbFileType.SelectedValue = 5
                    lblMailTo.Visible = False
                    txtMailTo.Visible = False
                    btnTest.Visible = False

                Case My.Resources.Tasks2 'Mail export 

                    lblReport.Visible = True
                    cbReport.Visible = True
                    lblFileType.Visible = True
                    cbFileType.Visible = True

                    If blnNew Then
                        cbFileType.SelectedValue = 5
                        txtMailTo.Text = ""
                    Else

                        ' A stored FileType of 0 is shown as 5, so the combo always has a valid
                        ' selection.
                        If CInt(rowTaskSelected("FileType")) = 0 Then
                            cbFileType.SelectedValue = 5
                        Else
                            cbFileType.SelectedValue = CInt(rowTaskSelected("FileType"))
                        End If

                        ' Informacii holds mail addresses only for Tip 2. If the stored task is of
                        ' another kind, the box starts empty.
                        If CInt(rowTaskSelected("Tip")) = 2 Then
                            txtMailTo.Text = rowTaskSelected("Informacii").ToString
                        Else
                            txtMailTo.Text = ""
                        End If

                    End If

                    lblMailTo.Visible = True
                    txtMailTo.Visible = True
                    ' The test button appears only while the parameters are read-only, not during
                    ' add or edit.
                    btnTest.Visible = Not gbParameters.Enabled

                Case My.Resources.Tasks3 'Automatic export task

                    lblReport.Visible = True
                    cbReport.Visible = True
                    lblFileType.Visible = True
                    cbFileType.Visible = True

                    If blnNew Then
                        cbFileType.SelectedValue = 5
                    Else
                        If CInt(rowTaskSelected("FileType")) = 0 Then
                            cbFileType.SelectedValue = 5
                        Else
                            cbFileType.SelectedValue = CInt(rowTaskSelected("FileType"))
                        End If

                    End If

                    lblMailTo.Visible = False
                    txtMailTo.Visible = False
                    btnTest.Visible = Not gbParameters.Enabled

            End Select

        End If

    End Sub

    Private Sub dgvTasks_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvTasks.RowsAdded

        On Error Resume Next

        ' Keeps Edit and Delete enabled only while the grid has rows. The check is skipped during
        ' construction and loading.
        If blnFormLoaded Then

            btnChange.Enabled = (dgvTasks.Rows.Count > 0)
            btnDelete.Enabled = (dgvTasks.Rows.Count > 0)

        End If

    End Sub

    Private Sub dgvTasks_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvTasks.RowsRemoved

        On Error Resume Next

        If blnFormLoaded Then

            btnChange.Enabled = (dgvTasks.Rows.Count > 0)
            btnDelete.Enabled = (dgvTasks.Rows.Count > 0)

        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        On Error Resume Next

        ' Cleared before subFillParameters, so the handlers restore the selected task's stored
        ' values instead of defaults.
        blnNew = False
        subFillParameters()

        btnAdd.Enabled = True
        btnChange.Text = My.Resources.Edit
        btnChange.Enabled = (dgvTasks.Rows.Count > 0)
        btnDelete.Enabled = (dgvTasks.Rows.Count > 0)
        btnCancel.Enabled = False

        gbParameters.Enabled = False

        dgvTasks.Enabled = True
    End Sub

    ''' <summary>
    ''' The same button is Edit or Save depending on its text. Edit unlocks the parameters for the
    ''' selected task, and Save validates them, builds rowShadow and sends it.
    ''' </summary>
    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click

        On Error Resume Next

        Select Case btnChange.Text

            Case My.Resources.Edit

                blnNew = False

                dgvTasks.Enabled = False
                gbParameters.Enabled = True

                btnChange.Text = My.Resources.Save
                btnAdd.Enabled = False
                btnDelete.Enabled = False
                btnCancel.Enabled = True
                btnTest.Visible = False

            Case My.Resources.Save

                If txtName.Text.Length = 0 Then
                    Me.ActiveControl = txtName
                    Exit Sub
                End If

                ' A fresh detached row with gdtTasks' columns. It is never added to the table here
                ' and serves only as the payload.
                rowShadow = gdtTasks.NewRow

                If blnNew Then

                    ' Apostrophes are doubled for the Select filter, so a name like it's daily
                    ' becomes 'it''s daily' and compares as the literal text.
                    If Not IsNothing(gdtTasks.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").FirstOrDefault) Then

                        Dim NotificationForm As frmNotification

                        NotificationForm = New frmNotification(NotificationType.error, My.Resources.DuplicateTaskName, NotificationDialogType.OK, False, Nothing)
                        NotificationForm.Show()

                        Me.ActiveControl = txtName

                        Exit Sub

                    End If

                    ' A new task is sent with RedBr 0.
                    rowShadow("RedBr") = 0

                Else

                    ' Excludes the task's own RedBr, so saving an edited task under its unchanged
                    ' name is not reported as a duplicate.
                    If Not IsNothing(gdtTasks.Select("Name = '" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & rowTaskSelected("RedBr").ToString).FirstOrDefault) Then

                        Dim NotificationForm As frmNotification

                        NotificationForm = New frmNotification(NotificationType.error, My.Resources.DuplicateTaskName, NotificationDialogType.OK, False, Nothing)
                        NotificationForm.Show()

                        Me.ActiveControl = txtName

                        Exit Sub

                    End If

                    ' Starts from every stored column of the task. The code below overwrites only
                    ' the ones this form edits.
                    rowShadow.ItemArray = rowTaskSelected.ItemArray

                End If

                Select Case cbTask.Text

                    Case My.Resources.Tasks1 'Server function

                        ' A server-function task stores no addresses, report 0 and file type 5, so
                        ' leftovers from a previous kind are not kept.
                        rowShadow("Tip") = 1
                        rowShadow("Informacii") = ""
                        rowShadow("Report") = 0
                        rowShadow("FileType") = 5

                    Case My.Resources.Tasks2 'Mail export 

                        rowShadow("Tip") = 2

                        If cbReport.Text.Length = 0 Then
                            Me.ActiveControl = cbReport
                            Exit Sub
                        End If

                        If txtMailTo.TextLength = 0 Then
                            Me.ActiveControl = txtMailTo
                            Exit Sub
                        Else

                            txtMailTo.Text = txtMailTo.Text.Replace(";", ",")
                            txtMailTo.Text = txtMailTo.Text.Replace(" ", "")

                            If Not fnCheckMailAddresses(txtMailTo.Text) Then
                                Me.ActiveControl = txtMailTo
                                Exit Sub
                            Else
                                rowShadow("Informacii") = txtMailTo.Text
                            End If

                        End If

                        If cbReport.Text = "" Then
                            Me.ActiveControl = cbReport
                        Else
                            rowShadow("Report") = cbReport.SelectedValue
                        End If

                        rowShadow("FileType") = cbFileType.SelectedValue

                    Case My.Resources.Tasks3 'Automatic export task

                        rowShadow("Tip") = 3

                        If cbReport.Text.Length = 0 Then
                            Me.ActiveControl = cbReport
                            Exit Sub
                        End If

                        ' Automatic export stores no addresses, so any old mail list is cleared.
                        rowShadow("Informacii") = DBNull.Value
                        rowShadow("Report") = cbReport.SelectedValue
                        rowShadow("FileType") = cbFileType.SelectedValue

                    Case Else

                        Me.ActiveControl = cbTask
                        Exit Sub

                End Select

                rowShadow("EnableTask") = chkEnabled.Checked
                rowShadow("Name") = txtName.Text

                Select Case cbRepeat.Text

                    ' The schedule fields the chosen repeat kind does not use are stored as 1. For
                    ' example, a weekly task keeps DenVoMesec = 1.
                    Case My.Resources.Repeat1

                        rowShadow("Repeat") = 1
                        ' CInt turns the padded hour text "07" into 7.
                        rowShadow("Saat") = CInt(cbHour.Text)
                        rowShadow("DenVoNedela") = 1
                        rowShadow("DenVoMesec") = 1

                    Case My.Resources.Repeat2

                        rowShadow("Repeat") = 2
                        rowShadow("Saat") = CInt(cbHour.Text)
                        rowShadow("DenVoNedela") = cbWeekday.SelectedValue
                        rowShadow("DenVoMesec") = 1

                    Case My.Resources.Repeat3 'Monthly

                        rowShadow("Repeat") = 3
                        rowShadow("Saat") = CInt(cbHour.Text)
                        rowShadow("DenVoNedela") = 1
                        rowShadow("DenVoMesec") = CInt(cbDayInMonth.Text)

                    Case Else

                        Me.ActiveControl = cbRepeat
                        Exit Sub

                End Select

                ' Defaults to 1 unless the combo text matches an entry from index 1 upward. The
                ' matching index is stored, the same number subFillParameters uses to show the
                ' language.
                rowShadow("Jazik") = 1

                For intCounter As Integer = 1 To gstrLanguageFull.Length - 1

                    If cbLanguage.Text = gstrLanguageFull(intCounter) Then
                        rowShadow("Jazik") = intCounter
                        Exit For
                    End If

                Next

                ' Cleared both for new tasks and for edits, before the change comparison below.
                rowShadow("LastPerformed") = DBNull.Value

                ' The request is the byte 223, then 1 for add or 2 for edit, then a two-byte
                ' length and the serialized row.
                glistMessageForServer.Clear()

                glistMessageForServer.Add(223)

                If blnNew Then

                    glistMessageForServer.Add(1)

                Else

                    glistMessageForServer.Add(2)

                    ' When the helper finds no difference between the stored row and rowShadow, a
                    ' notice is shown and nothing is sent. The form then stays in edit mode.
                    If Not fnHasChangesInDATAROW_PutNULLs(rowTaskSelected, rowShadow) Then
                        Dim NotificationForm As frmNotification
                        NotificationForm = New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                        NotificationForm.Show()
                        Exit Sub
                    End If

                End If

                Dim arrOdgovor() As Byte

                arrOdgovor = fnSerializeAndCompressDATAROW(rowShadow)

                If Not IsNothing(arrOdgovor) Then

                    ' The length goes low byte first. A 300-byte payload gives 44 then 1, because
                    ' 300 = 1 × 256 + 44.
                    glistMessageForServer.Add(arrOdgovor.Count And 255)
                    glistMessageForServer.Add((arrOdgovor.Count >> 8) And 255)
                    glistMessageForServer.AddRange(arrOdgovor)

                    ' A False result from the send shows a disconnection error, but the form still
                    ' leaves edit mode below.
                    If Not frmKomunikacija.fnSendCommandToServer() Then

                        Dim NotificationForm As frmNotification
                        NotificationForm = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        NotificationForm.Show()

                    End If
                End If

                ' The grid is not changed here. New or edited rows appear only when gdtTasks is
                ' reloaded and the form is opened again.
                dgvTasks.Enabled = True
                btnAdd.Enabled = True
                btnCancel.Enabled = False
                btnChange.Text = My.Resources.Edit
                btnChange.Enabled = (dgvTasks.Rows.Count > 0)
                btnDelete.Enabled = (dgvTasks.Rows.Count > 0)
                gbParameters.Enabled = False

                blnNew = False

        End Select

    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress

        ' A True result from fnCheckNameBoxKeypress marks the key as handled, so that character
        ' never reaches the name box.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)

    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        On Error Resume Next

        Dim NotificationForm As frmNotification

        ' ShowDialog blocks until the user answers. Only Yes goes on to build the delete request.
        NotificationForm = New frmNotification(NotificationType.question, My.Resources.Task & ": " & dgvTasks.CurrentRow.Cells("colName").Value.ToString & vbNewLine & My.Resources.DeleteTaskQuestion, NotificationDialogType.Yes_No, False, Nothing)

        If NotificationForm.ShowDialog = DialogResult.Yes Then

            If dgvTasks.Rows.Count > 0 Then

                glistMessageForServer.Clear()

                glistMessageForServer.Add(223)
                ' The request is 223, then 3, then the task's RedBr as the four bytes BitConverter
                ' gives in the platform's byte order. The grid row is removed only if the grid is
                ' refreshed later.
                glistMessageForServer.Add(3)
                glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(dgvTasks.CurrentRow.Tag)))

                If Not frmKomunikacija.fnSendCommandToServer() Then

                    NotificationForm = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    NotificationForm.Show()

                End If

            End If

        End If

    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click

        If dgvTasks.RowCount > 0 Then

            glistMessageForServer.Clear()

            glistMessageForServer.Add(223)
            ' Uses the same layout as delete, with 58 as the second byte, for the task under the
            ' grid's current row.
            glistMessageForServer.Add(58)
            glistMessageForServer.AddRange(BitConverter.GetBytes(CInt(dgvTasks.CurrentRow.Tag)))

            If frmKomunikacija.fnSendCommandToServer() Then

                Dim NotificationForm As frmNotification
                NotificationForm = New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
                NotificationForm.Show()

            Else

                Dim NotificationForm As frmNotification
                NotificationForm = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                NotificationForm.Show()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Re-evaluates the test button whenever edit mode starts or ends. Server-function tasks show
    ''' it whenever the grid has rows, and both export kinds show it only while the parameters are
    ''' read-only.
    ''' </summary>
    Private Sub gbParameters_EnabledChanged(sender As Object, e As EventArgs) Handles gbParameters.EnabledChanged

        Select Case cbTask.Text

            Case My.Resources.Tasks1
                btnTest.Visible = (dgvTasks.RowCount > 0)
            Case My.Resources.Tasks2
                btnTest.Visible = (Not gbParameters.Enabled) AndAlso (dgvTasks.RowCount > 0)
            Case My.Resources.Tasks3
                btnTest.Visible = (Not gbParameters.Enabled) AndAlso (dgvTasks.RowCount > 0)

        End Select

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        Try
            ' Opens the scheduledtasks.html topic in gstrHelpFile. Any exception, such as a
            ' missing help file, is shown as a notification instead of being raised.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "scheduledtasks.html")

        Catch ex As Exception
            Dim objNotification As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            objNotification.Show()

        End Try

    End Sub

End Class
