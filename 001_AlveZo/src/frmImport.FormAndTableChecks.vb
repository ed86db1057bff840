' Drives the first stage of importing users from an Excel workbook: the sheet is loaded into a
' table, the operator picks which columns to use, and the departments, workgroups and access
' levels in it are checked against the loaded lists. The checks run in sequence on the UI thread.
' Between rows they pump messages so that a click on Cancel or an attempt to close the form can
' set a flag, which is then confirmed with the user. The form's shared flags and the button
' captions act as the state. The numeric states set by subEnableDisableAll decide which controls
' are usable, and each check function reports 2 (cancelled), 8 (error) or 9 (finished).
Imports System.Data.OleDb

Partial Public Class frmImport
    Inherits System.Windows.Forms.Form

#Region "variables"

    ''' <summary>
    ''' Set by the first close attempt during a running check or import; fnCancelOrClose then asks
    ''' the user to confirm closing.
    ''' </summary>
    Dim blnCloseForm As Boolean = False
    ''' <summary>
    ''' Set when Cancel is pressed during a check; the running loop picks it up through
    ''' fnCancelOrClose.
    ''' </summary>
    Dim blnCancel As Boolean = False

    Dim listIDs As New List(Of UInt32)

    ''' <summary>
    ''' Raised by a cell-value change in any of the four result grids.
    ''' </summary>
    Dim blnReceivedConfirmationFromServer As Boolean = False

#End Region

    Public Sub New()
        InitializeComponent()
        ' The form is passed with code 0 and its components container with code 7, both under the
        ' form's name.
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(CObj(components), 7, Me.Name)
    End Sub

#Region "Events"

    Private Sub frmImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call subFillDefaults()
        ' With no MELNEZO license (value 0), workgroups stay disabled, as in the users screen.
        chbWorkgroup.Enabled = MELNEZOLicense <> 0
        cbWorkgroup.Enabled = MELNEZOLicense <> 0

        ' Fresh connection and adapter on each load; subSetdaExcel wires the adapter to the
        ' connection before the connection string is known, so the string only has to be in place
        ' by the time Fill runs.
        xlsConnection = New OleDbConnection
        xlsdaExcel = New OleDbDataAdapter

        Call subSetdaExcel(xlsdaExcel, xlsConnection)
        dgvAccessLevels.DataSource = Nothing
        dgvDepartments.DataSource = Nothing
        dgvUsers.DataSource = Nothing
        dgvWorkgroups.DataSource = Nothing

        dtExcel = New DataTable

        ' HDR=YES makes the sheet's first row the column names, which is why every later step
        ' finds its data by column name (Department, Workgroup, Access Level, F0 to F9).
        xlsConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strFilePath & ";Extended Properties='Excel 12.0 Xml;HDR=YES';"

        Try
            ' Fill opens and closes the connection itself; if the file can't be read, the error is
            ' shown, dtExcel is left as Nothing, and the form stays open with no data.
            xlsdaExcel.Fill(dtExcel)
            Me.Text = strFilePath
        Catch ex As Exception
            Dim frm As New frmNotification(NotificationType.error, My.Resources.import_poraka1 & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
            frm.Show()
            dtExcel = Nothing
            Exit Sub
        End Try

        ' Each selection checkbox carries in its Tag the sheet column it stands for; a column the
        ' sheet lacks hides its checkbox.
        For Each chbox In gbSelection.Controls.OfType(Of CheckBox)()
            Select Case chbox.Tag.ToString
                ' Fingerprints need all ten columns F0 to F9; one missing column hides the
                ' checkbox. When all ten are present, each finger gets a byte-array column and a
                ' quality column, for 20 extra columns in all.
                Case "Fingers"
                    For i = 0 To 9
                        If Not dtExcel.Columns.Contains("F" & i.ToString) Then
                            chbox.Visible = False
                            Exit For
                        End If
                    Next
                    If chbox.Visible Then
                        For j = 0 To 9
                            dtExcel.Columns.Add("FingerF" & j.ToString, Type.GetType("System.Byte[]"))
                            dtExcel.Columns.Add("QualityF" & j.ToString, Type.GetType("System.Int32"))
                        Next
                    End If
                Case Else
                    ' A missing column is still added as an empty string column, so that code
                    ' reading that column name on a row finds it instead of failing.
                    If Not dtExcel.Columns.Contains(chbox.Tag.ToString) Then
                        chbox.Visible = False
                        dtExcel.Columns.Add(chbox.Tag.ToString, Type.GetType("System.String"))
                    End If
            End Select
        Next

        ' Three work columns appended to every sheet row: the localized action text, a new-user
        ' flag and the row's index.
        dtExcel.Columns.Add(My.Resources.Action, Type.GetType("System.String"))
        dtExcel.Columns.Add("NewUser", Type.GetType("System.Boolean"))
        dtExcel.Columns.Add("RowIndex", Type.GetType("System.Int32"))

        dgvUsers.Columns.Add("User", My.Resources.frmMain_User_HeaderText)
        dgvUsers.Columns.Add("Action", My.Resources.Action)

        ' With sorting off, clicking a header cannot reorder the users grid.
        For Each column As DataGridViewColumn In dgvUsers.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' While the active button shows the Cancel caption, work is still running. The first close is
    ''' refused and only flags blnCloseForm, so the running loop can ask for confirmation and close
    ''' the form itself. Btn Import's enabled state tells whether the import or the check stage is
    ''' current. Any other close re-enables the main form's user tree.
    ''' </summary>
    Private Sub frmImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        Select Case btnImport.Enabled
            Case True
                If btnImport.Text = My.Resources.frmLogin_btnCancel_Text And Not blnCloseForm Then
                    blnCloseForm = True
                    e.Cancel = True
                Else
                    frmMain.tvUsers.Enabled = True
                End If
            Case False
                If btnCheckData.Text = My.Resources.frmLogin_btnCancel_Text And Not blnCloseForm Then
                    blnCloseForm = True
                    e.Cancel = True
                Else
                    frmMain.tvUsers.Enabled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' With Name checked, ID and site user code exclude each other: checking one disables the
    ''' other. Without Name, neither is touched.
    ''' </summary>
    Private Sub chbID_CheckedChanged(sender As Object, e As EventArgs) Handles chbID.CheckedChanged
        On Error Resume Next
        If chbName.Checked Then
            If chbID.Checked Then
                chbSiteUserCode.Enabled = False
            Else
                chbSiteUserCode.Enabled = True
            End If
        End If
    End Sub

    Private Sub chbSiteUserCode_CheckedChanged(sender As Object, e As EventArgs) Handles chbSiteUserCode.CheckedChanged
        On Error Resume Next
        If chbName.Checked Then
            If chbSiteUserCode.Checked Then
                chbID.Enabled = False
            Else
                chbID.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name gates the other fields. Unchecking it clears and disables every selection checkbox
    ''' except Name, Department, Access Level and Workgroup; checking it enables them again. The
    ''' enumerator casts every control in the group to CheckBox.
    ''' </summary>
    Private Sub chbName_CheckedChanged(sender As Object, e As EventArgs) Handles chbName.CheckedChanged
        On Error Resume Next
        Dim x As CheckBox
        Dim imena As IEnumerator

        imena = gbSelection.Controls.GetEnumerator
        While imena.MoveNext
            x = imena.Current
            Select Case x.Tag.ToString
                Case chbName.Tag.ToString
                Case chbDepartment.Tag.ToString
                Case chbAccessLevel.Tag.ToString
                Case chbWorkgroup.Tag.ToString
                Case Else
                    If Not chbName.Checked Then x.Checked = False
                    x.Enabled = chbName.Checked
            End Select
        End While
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        ' State 7 returns the form to its starting layout and clears all check results.
        subEnableDisableAll(7)
    End Sub

#End Region

#Region "Subs"

    ''' <summary>
    ''' Clears the grids, the per-entity result tables, the cancel and close flags and the working
    ''' strings. RejectChanges on the sheet table undoes row edits made since the load, but the
    ''' columns added at load stay.
    ''' </summary>
    Private Sub subResetEverything()
        dgvDepartments.DataSource = Nothing
        dgvAccessLevels.DataSource = Nothing
        dgvWorkgroups.DataSource = Nothing
        dgvUsers.Rows.Clear()

        dtDepartments = Nothing
        dtAccessLevels = Nothing
        dtWorkgroups = Nothing

        blnCloseForm = False
        blnCancel = False

        strWorkingString = ""
        strAction = ""

        If dtExcel IsNot Nothing Then dtExcel.RejectChanges()
    End Sub

    ''' <summary>
    ''' Rows of the access-level list whose RedBr is 1 or 2 are shown under localized names, while
    ''' all other rows use their Name. Index 0 is preselected, so the first list row is the default.
    ''' </summary>
    Private Sub subFillDefaults()
        cbAccessLevel.Items.Clear()
        For Each rowTMP In gdtAL.Rows
            Select Case CInt(rowTMP.Item("RedBr"))
                Case 1
                    cbAccessLevel.Items.Add(My.Resources.ALUnlimited)
                Case 2
                    cbAccessLevel.Items.Add(My.Resources.ALNoAccess)
                Case Else
                    cbAccessLevel.Items.Add(rowTMP.Item("Name").ToString)
            End Select
        Next
        cbAccessLevel.SelectedIndex = 0

        cbDepartment.Items.Clear()
        For Each rowTMP In gdtDepartments.Rows
            cbDepartment.Items.Add(rowTMP.Item("Name").ToString)
        Next
        ' Setting Text, not an index, picks the general department by its localized name.
        cbDepartment.Text = My.Resources.DepartmentGeneral

        cbWorkgroup.Items.Clear()
        ' None is always the first workgroup entry and the default.
        cbWorkgroup.Items.Add(My.Resources.None)
        For Each rowTMP As DataRow In gdtWorkgroups.Rows
            cbWorkgroup.Items.Add(rowTMP.Item("Name").ToString)
        Next
        cbWorkgroup.Text = My.Resources.None

        dtpStart.Value = Now
        ' The end date defaults to the picker's maximum, which leaves validity open-ended.
        dtpEnd.Value = dtpEnd.MaxDate
    End Sub

    Private Sub txtAutoID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAutoID.KeyPress
        ' Only the digits 0 to 9 (codes 48 to 57) and Backspace (code 8) get through; every other
        ' key is swallowed.
        Select Case AscW(e.KeyChar)
            Case 48 To 57
            Case 8
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the box parseable and within UInt32. An emptied box becomes "0", and a value such as
    ''' 4294967296, one past UInt32.MaxValue, is also reset to "0".
    ''' </summary>
    Private Sub txtAutoID_KeyUp(sender As Object, e As KeyEventArgs) Handles txtAutoID.KeyUp
        If txtAutoID.TextLength = 0 Then
            txtAutoID.Text = "0"
            Exit Sub
        End If

        If CLng(txtAutoID.Text) > UInt32.MaxValue Then
            txtAutoID.Text = "0"
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four result grids.
    ''' </summary>
    Private Sub dgvUsers_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvUsers.CellValueChanged, dgvDepartments.CellValueChanged, dgvWorkgroups.CellValueChanged, dgvAccessLevels.CellValueChanged
        blnReceivedConfirmationFromServer = True
    End Sub

    ''' <summary>
    ''' The state is passed ByRef as a Byte; callers pass literals. States 2 and 5 change nothing on
    ''' screen, and state 6 restores the Import button after an import. State 8 is the error state:
    ''' every button and group is disabled and the captions are restored, so only Reset (via its own
    ''' enablement) or closing remains.
    ''' </summary>
    Private Sub subEnableDisableAll(ByRef stateX As Byte)
        '0: Starting State is defined
        '1: Prepare to Check Departments and Workgroups
        '2: Check Departments and Workgroups FINISHED OK (Do a Pause)
        '3: Departments and Workgroups Successfully checked - DataGrids are filled - Prepare to Import Data
        '4: Prepare to Import Data
        '5: Pause the Import
        '7: return to state 0 (STOP всушност)

        Select Case stateX
            Case 1
                Me.gbSelection.Enabled = False
                Me.gbDefaults.Enabled = False
                Me.btnCheckData.Text = My.Resources.frmLogin_btnCancel_Text
                subResetEverything()
            Case 2
            Case 3
                Me.btnCheckData.Image = ilIkoni.Images("Enable")
                Me.btnCheckData.Text = My.Resources.frmImport_btnCheckData_Text
                Me.btnCheckData.Enabled = False
                Me.btnImport.Enabled = True
            Case 4
                Me.btnImport.Text = My.Resources.frmUsers_btnCancel_Text
                Me.btnCheckData.Enabled = False
            Case 5
            Case 6
                Me.btnImport.Text = My.Resources.frmImport_btnImport_Text
                Me.btnImport.Enabled = False
                Me.btnImport.Image = ilIkoni.Images("Enable")
            Case 7
                Me.btnCheckData.Enabled = True
                Me.gbSelection.Enabled = True
                Me.gbDefaults.Enabled = True
                Me.btnImport.Enabled = False
                Me.btnCheckData.Image = Nothing
                Me.btnImport.Image = Nothing
                subResetEverything()
            Case 8
                Me.btnCheckData.Text = My.Resources.frmImport_btnCheckData_Text
                Me.btnImport.Text = My.Resources.frmImport_btnImport_Text
                Me.btnCheckData.Enabled = False
                Me.gbSelection.Enabled = False
                Me.gbDefaults.Enabled = False
                Me.btnImport.Enabled = False
                Me.btnCheckData.Image = Nothing
                Me.btnImport.Image = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Checked between rows of every loop. A pending close request is handled first; if confirmed,
    ''' the form closes and True is returned. DoEvents then lets queued clicks run, so a Cancel
    ''' press made during the loop sets blnCancel before it is read. A confirmed cancel undoes row
    ''' edits and restores the UI for the stage given: 2 is the check stage and 5 the import stage.
    ''' A declined prompt clears the flag, so the loop goes on.
    ''' </summary>
    Private Function fnCancelOrClose(ByRef WhatIsCanceled As Byte) As Boolean
        If blnCloseForm Then
            Dim frm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
            If frm.ShowDialog() = DialogResult.Yes Then
                Me.Close()
                Return True
            Else
                blnCloseForm = False
            End If
        End If

        Application.DoEvents()

        If blnCancel Then
            Dim frm As New frmNotification(NotificationType.question, My.Resources.q101, NotificationDialogType.Yes_No, False, Nothing)
            If frm.ShowDialog() = DialogResult.Yes Then
                dtExcel.RejectChanges()

                Select Case WhatIsCanceled
                    Case 2
                        Me.btnCheckData.Text = My.Resources.frmImport_btnCheckData_Text
                        Me.gbSelection.Enabled = True
                        Me.gbDefaults.Enabled = True
                    Case 5
                        Me.btnImport.Text = My.Resources.frmImport_btnImport_Text
                        Me.gbSelection.Enabled = True
                        Me.gbDefaults.Enabled = True
                        Me.btnImport.Enabled = False
                End Select
                Return True
            Else
                blnCancel = False
            End If
        End If

        Return False
    End Function

    Private Sub btnCheckData_TextChanged(sender As Object, e As EventArgs) Handles btnCheckData.TextChanged
        ' Reset stays disabled while Check Data shows the Cancel caption, so the tables can't be
        ' cleared under a running check.
        btnReset.Enabled = (Not btnCheckData.Text = My.Resources.frmLogin_btnCancel_Text)
    End Sub

    Private Sub btnImport_TextChanged(sender As Object, e As EventArgs) Handles btnImport.TextChanged
        btnReset.Enabled = (Not btnImport.Text = My.Resources.frmLogin_btnCancel_Text)
    End Sub

    ''' <summary>
    ''' A second click while the caption reads Cancel only raises blnCancel; the running loop acts
    ''' on it.
    ''' </summary>
    Private Sub btnCheckData_Click(sender As Object, e As EventArgs) Handles btnCheckData.Click
        On Error Resume Next
        Dim retVal As Byte = 9

        Select Case btnCheckData.Text
            Case My.Resources.frmLogin_btnCancel_Text
                blnCancel = True
                Application.DoEvents()
            Case Else
                Dim chbSomeIsChecked As Boolean = False
                ' Nothing starts unless at least one field is selected.
                For Each chbox In gbSelection.Controls.OfType(Of CheckBox)()
                    If chbox.Checked Then
                        chbSomeIsChecked = True
                        Exit For
                    End If
                Next
                If Not chbSomeIsChecked Then Exit Sub 'No field is checked

                ' The checks run in a fixed order: departments, workgroups, access levels and then
                ' users. A 2 stops quietly because fnCancelOrClose has already restored the form;
                ' an 8 switches to the error state. Between steps, fnCancelOrClose gives a pending
                ' cancel or close a chance to act.
                subEnableDisableAll(1)
                retVal = fnDepartments_CHECK()
                Select Case retVal
                    Case 2
                        Exit Sub 'cancel is pressed or ESC
                    Case 8
                        subEnableDisableAll(8)
                        Exit Sub 'error
                End Select

                subEnableDisableAll(2)
                If fnCancelOrClose(2) Then Exit Sub 'close form or cancel clicked

                retVal = fnWorkgroups_CHECK()
                Select Case retVal
                    Case 2
                        Exit Sub 'cancel is pressed or ESC
                    Case 8
                        subEnableDisableAll(8)
                        Exit Sub 'error
                End Select

                subEnableDisableAll(2)
                If fnCancelOrClose(2) Then Exit Sub 'close form or cancel clicked

                retVal = fnAccessLevels_CHECK()
                Select Case retVal
                    Case 2
                        Exit Sub 'cancel is pressed or ESC
                    Case 8
                        subEnableDisableAll(8)
                        Exit Sub 'error
                End Select

                subEnableDisableAll(2)
                If fnCancelOrClose(2) Then Exit Sub 'close form or cancel clicked

                retVal = fnUsers_CHECK()
                Select Case retVal
                    Case 2
                        Exit Sub 'cancel is pressed or ESC
                    Case 8
                        subEnableDisableAll(8)
                        Exit Sub 'Something wrong happened / error
                    ' Only a 9 from the users check moves to state 3, which enables Import.
                    Case 9
                        subEnableDisableAll(3) 'finish
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Builds the department preview. It filters out empty cells, takes distinct values sorted by
    ''' name, and marks each value as to be added, already existing, or rejected when it is longer
    ''' than 30 characters. It returns 9 when the option is unchecked or the list is done, 2 on a
    ''' confirmed cancel and 8 on any other exception.
    ''' </summary>
    Private Function fnDepartments_CHECK() As Byte
        Try
            If chbDepartment.Checked Then
                dvDataViewTMP = New DataView(dtExcel, "Department <> ''", "Department", DataViewRowState.CurrentRows)
                ' ToTable(True, ...) keeps one row for each distinct raw Department value; the
                ' later Select removes duplicates that only appear after cleanup.
                dtExcelTMP = dvDataViewTMP.ToTable(True, "Department")
                dtExcelTMP.Columns.Add(My.Resources.Action, Type.GetType("System.String"))

                dtDepartments = dtExcelTMP.Clone

                For Each rowExcel As DataRow In dtExcelTMP.Rows
                    ' Quotes and apostrophes become spaces because the value is put inside single
                    ' quotes in Select filter strings; trailing spaces are then trimmed. For
                    ' example, "Sales'" becomes "Sales " and then "Sales", the same as a plain
                    ' "Sales" cell.
                    strWorkingString = rowExcel.Item("Department").ToString.Replace("""", " ").Replace("'", " ").TrimEnd(" ")

                    If strWorkingString.Length <= 30 Then
                        rowTMP = gdtDepartments.Select("Name = '" & strWorkingString & "'").FirstOrDefault
                        If IsNothing(rowTMP) Then
                            strAction = My.Resources.importAction_ADD
                        Else
                            strAction = My.Resources.importAction_EXIST
                        End If
                    Else
                        strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka4
                    End If

                    ' Only the first occurrence of a cleaned value is added. "Sales'" and "Sales"
                    ' produce one row, with the action of whichever came first.
                    rowTMP = dtDepartments.Select("Department = '" & strWorkingString & "'").FirstOrDefault
                    If IsNothing(rowTMP) Then
                        dtDepartments.Rows.Add(strWorkingString, strAction)
                    End If

                    ' Checked after every row, so a long list can be stopped mid-way.
                    If fnCancelOrClose(2) Then
                        Return 2
                    End If
                Next

                ' The column is renamed to its localized header only after the loop, because the
                ' Select filters above refer to it as Department.
                dtDepartments.Columns("Department").ColumnName = My.Resources.frmUsers_lblDepartment_Text
                dgvDepartments.DataSource = dtDepartments

                For Each column As DataGridViewColumn In dgvDepartments.Columns
                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End If
            Return 9
        Catch ex As Exception
            ' On an error, a pending cancel still takes priority over the error message.
            If fnCancelOrClose(2) Then
                Return 2
            Else
                Dim frm As New frmNotification(NotificationType.error, My.Resources.import_poraka3 & vbNewLine & "fnDepartments_CHECK" & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
                frm.Show(Me)
                Return 8
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same procedure as the department check, for the Workgroup column with a 30-character limit,
    ''' checked against the loaded workgroup list.
    ''' </summary>
    Private Function fnWorkgroups_CHECK() As Byte
        Try
            If chbWorkgroup.Checked Then
                dvDataViewTMP = New DataView(dtExcel, "Workgroup <> ''", "Workgroup", DataViewRowState.CurrentRows)
                dtExcelTMP = dvDataViewTMP.ToTable(True, "Workgroup")
                dtExcelTMP.Columns.Add(My.Resources.Action, Type.GetType("System.String"))

                dtWorkgroups = dtExcelTMP.Clone

                For Each rowExcel As DataRow In dtExcelTMP.Rows
                    strWorkingString = rowExcel.Item("Workgroup").ToString.Replace("""", " ").Replace("'", " ").TrimEnd(" ")

                    If strWorkingString.Length <= 30 Then
                        rowTMP = gdtWorkgroups.Select("Name = '" & strWorkingString & "'").FirstOrDefault
                        If IsNothing(rowTMP) Then
                            strAction = My.Resources.importAction_ADD
                        Else
                            strAction = My.Resources.importAction_EXIST
                        End If
                    Else
                        strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka6
                    End If

                    ' Removes duplicates produced by the cleanup above, as in the department
                    ' check.
                    rowTMP = dtWorkgroups.Select("Workgroup = '" & strWorkingString & "'").FirstOrDefault
                    If IsNothing(rowTMP) Then
                        dtWorkgroups.Rows.Add(strWorkingString, strAction)
                    End If

                    If fnCancelOrClose(2) Then
                        Return 2
                    End If
                Next

                ' Renamed only after the loop, since the Select filter depends on the original
                ' column name.
                dtWorkgroups.Columns("Workgroup").ColumnName = My.Resources.frmUsers_lblWorkgroup_Text
                dgvWorkgroups.DataSource = dtWorkgroups

                For Each column As DataGridViewColumn In dgvWorkgroups.Columns
                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End If
            Return 9
        Catch ex As Exception
            If fnCancelOrClose(2) Then
                Return 2
            Else
                Dim frm As New frmNotification(NotificationType.error, My.Resources.import_poraka3 & vbNewLine & "fnWorkgroups_CHECK" & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
                frm.Show(Me)
                Return 8
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same procedure for access levels, but with a 50-character limit and checked against the
    ''' access-level list. The column name contains a space, so filters write it in brackets.
    ''' </summary>
    Private Function fnAccessLevels_CHECK() As Byte
        Try
            If chbAccessLevel.Checked Then
                ' Brackets are needed in the row filter because of the space, while the sort
                ' argument takes the plain name.
                dvDataViewTMP = New DataView(dtExcel, "[Access Level] <> ''", "Access Level", DataViewRowState.CurrentRows)
                dtExcelTMP = dvDataViewTMP.ToTable(True, "Access Level")
                dtExcelTMP.Columns.Add(My.Resources.Action, Type.GetType("System.String"))

                dtAccessLevels = dtExcelTMP.Clone

                For Each rowExcel As DataRow In dtExcelTMP.Rows
                    strWorkingString = rowExcel.Item("Access Level").ToString.Replace("""", " ").Replace("'", " ").TrimEnd(" ")

                    If strWorkingString.Length <= 50 Then
                        rowTMP = gdtAL.Select("Name = '" & strWorkingString & "'").FirstOrDefault
                        If IsNothing(rowTMP) Then
                            strAction = My.Resources.importAction_ADD
                        Else
                            strAction = My.Resources.importAction_EXIST
                        End If
                    Else
                        strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka5
                    End If

                    ' Removes duplicates produced by the cleanup, using the bracketed column name.
                    rowTMP = dtAccessLevels.Select("[Access Level] = '" & strWorkingString & "'").FirstOrDefault
                    If IsNothing(rowTMP) Then
                        dtAccessLevels.Rows.Add(strWorkingString, strAction)
                    End If

                    If fnCancelOrClose(2) Then
                        Return 2
                    End If
                Next

                ' Renamed to the localized header after the loop, once no filter needs the
                ' original name.
                dtAccessLevels.Columns("Access Level").ColumnName = My.Resources.AccessLevel
                dgvAccessLevels.DataSource = dtAccessLevels

                For Each column As DataGridViewColumn In dgvAccessLevels.Columns
                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End If
            Return 9
        Catch ex As Exception
            ' As in the other checks, a confirmed cancel returns 2 instead of reporting the error.
            If fnCancelOrClose(2) Then
                Return 2
            Else
                Dim frm As New frmNotification(NotificationType.error, My.Resources.import_poraka3 & vbNewLine & "fnAccessLevels_CHECK" & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
                frm.Show(Me)
                Return 8
            End If
        End Try
    End Function

#End Region

End Class
