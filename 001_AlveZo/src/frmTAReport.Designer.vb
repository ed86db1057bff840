<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTAReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbReports = New System.Windows.Forms.GroupBox()
        Me.flpReports = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDetailed = New System.Windows.Forms.Button()
        Me.btnShort = New System.Windows.Forms.Button()
        Me.btnMonthlyAbsent = New System.Windows.Forms.Button()
        Me.btnEvents = New System.Windows.Forms.Button()
        Me.btnManualEvents = New System.Windows.Forms.Button()
        Me.btnFirstLast = New System.Windows.Forms.Button()
        Me.btnMaster = New System.Windows.Forms.Button()
        Me.btnInOut = New System.Windows.Forms.Button()
        Me.btnSummary = New System.Windows.Forms.Button()
        Me.btnAttendance = New System.Windows.Forms.Button()
        Me.btnAbsences2 = New System.Windows.Forms.Button()
        Me.btnMaster2 = New System.Windows.Forms.Button()
        Me.btnMasterShifts = New System.Windows.Forms.Button()
        Me.tabBasic = New System.Windows.Forms.TabControl()
        Me.User = New System.Windows.Forms.TabPage()
        Me.checkAllUsers = New System.Windows.Forms.CheckBox()
        Me.cboxUser = New System.Windows.Forms.ComboBox()
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.UserChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabDepartment = New System.Windows.Forms.TabPage()
        Me.chkAllDepartment = New System.Windows.Forms.CheckBox()
        Me.cboxDepartment = New System.Windows.Forms.ComboBox()
        Me.dgvDepartments = New System.Windows.Forms.DataGridView()
        Me.DepartmentChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DepartmentName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.rbPeriods = New System.Windows.Forms.RadioButton()
        Me.rbDays = New System.Windows.Forms.RadioButton()
        Me.rbEvents = New System.Windows.Forms.RadioButton()
        Me.dgvPeriods = New System.Windows.Forms.DataGridView()
        Me.dgvDays = New System.Windows.Forms.DataGridView()
        Me.dgvEvents = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.checkRepeatDaily = New System.Windows.Forms.CheckBox()
        Me.btnDay = New System.Windows.Forms.Button()
        Me.btnWeek = New System.Windows.Forms.Button()
        Me.btnMonth = New System.Windows.Forms.Button()
        Me.cboxReports = New System.Windows.Forms.ComboBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.gbReports.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.gbFilter.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbReports: the 13 report buttons
        '
        Me.gbReports.Controls.Add(Me.flpReports)
        Me.gbReports.Dock = System.Windows.Forms.DockStyle.Right
        Me.gbReports.Name = "gbReports"
        Me.gbReports.Size = New System.Drawing.Size(160, 560)
        Me.gbReports.Text = "Reports"
        Me.flpReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpReports.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpReports.Location = New System.Drawing.Point(3, 16)
        Me.flpReports.Size = New System.Drawing.Size(154, 541)
        Me.flpReports.Name = "flpReports"
        Me.flpReports.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnDetailed, Me.btnShort, Me.btnMonthlyAbsent, Me.btnEvents, Me.btnManualEvents, Me.btnFirstLast, Me.btnMaster, Me.btnInOut, Me.btnSummary, Me.btnAttendance, Me.btnAbsences2, Me.btnMaster2, Me.btnMasterShifts})
        For Each btnX As System.Windows.Forms.Button In Me.flpReports.Controls
            btnX.Size = New System.Drawing.Size(145, 34)
        Next
        Me.btnFirstLast.Size = New System.Drawing.Size(145, 36) ' its text takes two lines under Mono's wider font
        Me.btnDetailed.Name = "btnDetailed"
        Me.btnDetailed.Text = "Detailed"
        Me.btnShort.Name = "btnShort"
        Me.btnShort.Text = "Short"
        Me.btnMonthlyAbsent.Name = "btnMonthlyAbsent"
        Me.btnMonthlyAbsent.Text = "Monthly absent"
        Me.btnEvents.Name = "btnEvents"
        Me.btnEvents.Text = "Events"
        Me.btnManualEvents.Name = "btnManualEvents"
        Me.btnManualEvents.Text = "Manual events"
        Me.btnFirstLast.Name = "btnFirstLast"
        Me.btnFirstLast.Text = "First last"
        Me.btnMaster.Name = "btnMaster"
        Me.btnMaster.Text = "Master"
        Me.btnInOut.Name = "btnInOut"
        Me.btnInOut.Text = "In out"
        Me.btnSummary.Name = "btnSummary"
        Me.btnSummary.Text = "Summary"
        Me.btnAttendance.Name = "btnAttendance"
        Me.btnAttendance.Text = "Attendance"
        Me.btnAbsences2.Name = "btnAbsences2"
        Me.btnAbsences2.Text = "Absences 2"
        Me.btnMaster2.Name = "btnMaster2"
        Me.btnMaster2.Text = "Master 2"
        Me.btnMasterShifts.Name = "btnMasterShifts"
        Me.btnMasterShifts.Text = "Master shifts"
        '
        'tabBasic: users or departments
        '
        Me.tabBasic.Controls.Add(Me.User)
        Me.tabBasic.Controls.Add(Me.tabDepartment)
        Me.tabBasic.Location = New System.Drawing.Point(8, 8)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.SelectedIndex = 0
        Me.tabBasic.Size = New System.Drawing.Size(330, 400)
        Me.User.Controls.Add(Me.checkAllUsers)
        Me.User.Controls.Add(Me.cboxUser)
        Me.User.Controls.Add(Me.dgvUsers)
        Me.User.Name = "User"
        Me.User.Text = "User"
        Me.checkAllUsers.Location = New System.Drawing.Point(6, 6)
        Me.checkAllUsers.Name = "checkAllUsers"
        Me.checkAllUsers.Size = New System.Drawing.Size(300, 24)
        Me.checkAllUsers.Text = "All users"
        Me.checkAllUsers.Checked = True
        Me.cboxUser.Location = New System.Drawing.Point(6, 34)
        Me.cboxUser.Name = "cboxUser"
        Me.cboxUser.Size = New System.Drawing.Size(310, 24)
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.RowHeadersVisible = False
        Me.dgvUsers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UserChecked, Me.UserName})
        Me.dgvUsers.Location = New System.Drawing.Point(6, 64)
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.Size = New System.Drawing.Size(310, 300)
        Me.UserChecked.Name = "UserChecked"
        Me.UserChecked.Width = 30
        Me.UserName.Name = "UserName"
        Me.UserName.ReadOnly = True
        Me.UserName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.tabDepartment.Controls.Add(Me.chkAllDepartment)
        Me.tabDepartment.Controls.Add(Me.cboxDepartment)
        Me.tabDepartment.Controls.Add(Me.dgvDepartments)
        Me.tabDepartment.Name = "tabDepartment"
        Me.tabDepartment.Text = "Department"
        Me.chkAllDepartment.Location = New System.Drawing.Point(6, 6)
        Me.chkAllDepartment.Name = "chkAllDepartment"
        Me.chkAllDepartment.Size = New System.Drawing.Size(300, 24)
        Me.chkAllDepartment.Text = "All department"
        Me.chkAllDepartment.Checked = True
        Me.cboxDepartment.Location = New System.Drawing.Point(6, 34)
        Me.cboxDepartment.Name = "cboxDepartment"
        Me.cboxDepartment.Size = New System.Drawing.Size(310, 24)
        Me.dgvDepartments.AllowUserToAddRows = False
        Me.dgvDepartments.AllowUserToDeleteRows = False
        Me.dgvDepartments.RowHeadersVisible = False
        Me.dgvDepartments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DepartmentChecked, Me.DepartmentName})
        Me.dgvDepartments.Location = New System.Drawing.Point(6, 64)
        Me.dgvDepartments.Name = "dgvDepartments"
        Me.dgvDepartments.Size = New System.Drawing.Size(310, 300)
        Me.DepartmentChecked.Name = "DepartmentChecked"
        Me.DepartmentChecked.Width = 30
        Me.DepartmentName.Name = "DepartmentName"
        Me.DepartmentName.ReadOnly = True
        Me.DepartmentName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'gbFilter: periods, days or events of the report
        '
        Me.gbFilter.Controls.Add(Me.rbPeriods)
        Me.gbFilter.Controls.Add(Me.rbDays)
        Me.gbFilter.Controls.Add(Me.rbEvents)
        Me.gbFilter.Controls.Add(Me.dgvPeriods)
        Me.gbFilter.Controls.Add(Me.dgvDays)
        Me.gbFilter.Controls.Add(Me.dgvEvents)
        Me.gbFilter.Location = New System.Drawing.Point(346, 8)
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.Size = New System.Drawing.Size(330, 400)
        Me.gbFilter.Text = "Filter"
        Me.rbPeriods.Location = New System.Drawing.Point(6, 20)
        Me.rbPeriods.Name = "rbPeriods"
        Me.rbPeriods.Size = New System.Drawing.Size(100, 24)
        Me.rbPeriods.Text = "Periods"
        Me.rbDays.Location = New System.Drawing.Point(110, 20)
        Me.rbDays.Name = "rbDays"
        Me.rbDays.Size = New System.Drawing.Size(100, 24)
        Me.rbDays.Text = "Days"
        Me.rbEvents.Location = New System.Drawing.Point(214, 20)
        Me.rbEvents.Name = "rbEvents"
        Me.rbEvents.Size = New System.Drawing.Size(100, 24)
        Me.rbEvents.Text = "Events"
        For Each dgvX As System.Windows.Forms.DataGridView In New System.Windows.Forms.DataGridView() {Me.dgvPeriods, Me.dgvDays, Me.dgvEvents}
            dgvX.AllowUserToAddRows = False
            dgvX.AllowUserToDeleteRows = False
            dgvX.RowHeadersVisible = False
            dgvX.Location = New System.Drawing.Point(6, 50)
            dgvX.Size = New System.Drawing.Size(316, 340)
            dgvX.Visible = False
            dgvX.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Width = 30})
            dgvX.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.ReadOnly = True, .AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill})
        Next
        Me.dgvPeriods.Name = "dgvPeriods"
        Me.dgvDays.Name = "dgvDays"
        Me.dgvEvents.Name = "dgvEvents"
        '
        'GroupBox1: dates, hours and saved report settings
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.dtpFromDate, Me.dtpToDate, Me.dtpStart, Me.dtpEnd, Me.checkRepeatDaily, Me.btnDay, Me.btnWeek, Me.btnMonth, Me.cboxReports, Me.btnLoad, Me.btnSave, Me.btnDelete})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 414)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(668, 140)
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFromDate.Location = New System.Drawing.Point(6, 20)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(120, 22)
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpToDate.Location = New System.Drawing.Point(132, 20)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(120, 22)
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.CustomFormat = "HH:mm"
        Me.dtpStart.ShowUpDown = True
        Me.dtpStart.Location = New System.Drawing.Point(6, 50)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(120, 22)
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.CustomFormat = "HH:mm"
        Me.dtpEnd.ShowUpDown = True
        Me.dtpEnd.Location = New System.Drawing.Point(132, 50)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(120, 22)
        Me.checkRepeatDaily.Location = New System.Drawing.Point(260, 50)
        Me.checkRepeatDaily.Name = "checkRepeatDaily"
        Me.checkRepeatDaily.Size = New System.Drawing.Size(150, 24)
        Me.checkRepeatDaily.Text = "Repeat daily"
        Me.btnDay.Location = New System.Drawing.Point(260, 18)
        Me.btnDay.Name = "btnDay"
        Me.btnDay.Size = New System.Drawing.Size(80, 26)
        Me.btnDay.Text = "Day"
        Me.btnWeek.Location = New System.Drawing.Point(346, 18)
        Me.btnWeek.Name = "btnWeek"
        Me.btnWeek.Size = New System.Drawing.Size(80, 26)
        Me.btnWeek.Text = "Week"
        Me.btnMonth.Location = New System.Drawing.Point(432, 18)
        Me.btnMonth.Name = "btnMonth"
        Me.btnMonth.Size = New System.Drawing.Size(80, 26)
        Me.btnMonth.Text = "Month"
        Me.cboxReports.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxReports.Location = New System.Drawing.Point(6, 96)
        Me.cboxReports.Name = "cboxReports"
        Me.cboxReports.Size = New System.Drawing.Size(246, 24)
        Me.btnLoad.Location = New System.Drawing.Point(260, 94)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(80, 26)
        Me.btnLoad.Text = "Load"
        Me.btnSave.Location = New System.Drawing.Point(346, 94)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 26)
        Me.btnSave.Text = "Save"
        Me.btnDelete.Location = New System.Drawing.Point(432, 94)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 26)
        Me.btnDelete.Text = "Delete"
        '
        'frmTAReport
        '
        Me.ClientSize = New System.Drawing.Size(850, 560)
        Me.Controls.Add(Me.tabBasic)
        Me.Controls.Add(Me.gbFilter)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbReports)
        Me.Name = "frmTAReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TA report"
        Me.gbReports.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.gbFilter.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents gbReports As System.Windows.Forms.GroupBox
    Friend WithEvents flpReports As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDetailed As System.Windows.Forms.Button
    Friend WithEvents btnShort As System.Windows.Forms.Button
    Friend WithEvents btnMonthlyAbsent As System.Windows.Forms.Button
    Friend WithEvents btnEvents As System.Windows.Forms.Button
    Friend WithEvents btnManualEvents As System.Windows.Forms.Button
    Friend WithEvents btnFirstLast As System.Windows.Forms.Button
    Friend WithEvents btnMaster As System.Windows.Forms.Button
    Friend WithEvents btnInOut As System.Windows.Forms.Button
    Friend WithEvents btnSummary As System.Windows.Forms.Button
    Friend WithEvents btnAttendance As System.Windows.Forms.Button
    Friend WithEvents btnAbsences2 As System.Windows.Forms.Button
    Friend WithEvents btnMaster2 As System.Windows.Forms.Button
    Friend WithEvents btnMasterShifts As System.Windows.Forms.Button
    Friend WithEvents tabBasic As System.Windows.Forms.TabControl
    Friend WithEvents User As System.Windows.Forms.TabPage
    Friend WithEvents checkAllUsers As System.Windows.Forms.CheckBox
    Friend WithEvents cboxUser As System.Windows.Forms.ComboBox
    Friend WithEvents dgvUsers As System.Windows.Forms.DataGridView
    Friend WithEvents UserChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents UserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tabDepartment As System.Windows.Forms.TabPage
    Friend WithEvents chkAllDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents cboxDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents dgvDepartments As System.Windows.Forms.DataGridView
    Friend WithEvents DepartmentChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DepartmentName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbFilter As System.Windows.Forms.GroupBox
    Friend WithEvents rbPeriods As System.Windows.Forms.RadioButton
    Friend WithEvents rbDays As System.Windows.Forms.RadioButton
    Friend WithEvents rbEvents As System.Windows.Forms.RadioButton
    Friend WithEvents dgvPeriods As System.Windows.Forms.DataGridView
    Friend WithEvents dgvDays As System.Windows.Forms.DataGridView
    Friend WithEvents dgvEvents As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents checkRepeatDaily As System.Windows.Forms.CheckBox
    Friend WithEvents btnDay As System.Windows.Forms.Button
    Friend WithEvents btnWeek As System.Windows.Forms.Button
    Friend WithEvents btnMonth As System.Windows.Forms.Button
    Friend WithEvents cboxReports As System.Windows.Forms.ComboBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
End Class
