<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportAccess
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportAccess))
        Me.cboxUser = New System.Windows.Forms.ComboBox()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.checkRepeatDaily = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnMonth = New System.Windows.Forms.Button()
        Me.btnWeek = New System.Windows.Forms.Button()
        Me.btnDay = New System.Windows.Forms.Button()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.dgvReaders = New System.Windows.Forms.DataGridView()
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Reader = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Area = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Site1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvDoors = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvAreas = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvSites = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.tabBasic = New System.Windows.Forms.TabControl()
        Me.Users = New System.Windows.Forms.TabPage()
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.UserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmsDgvRightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDgvClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckUnknown = New System.Windows.Forms.CheckBox()
        Me.checkAllUsers = New System.Windows.Forms.CheckBox()
        Me.Department = New System.Windows.Forms.TabPage()
        Me.dgvDepartments = New System.Windows.Forms.DataGridView()
        Me.DepartmentName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DepartmentChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.chkAllDepartment = New System.Windows.Forms.CheckBox()
        Me.cboxDepartment = New System.Windows.Forms.ComboBox()
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.rb4 = New System.Windows.Forms.RadioButton()
        Me.rb1 = New System.Windows.Forms.RadioButton()
        Me.rb2 = New System.Windows.Forms.RadioButton()
        Me.rb3 = New System.Windows.Forms.RadioButton()
        Me.rb0 = New System.Windows.Forms.RadioButton()
        Me.cboxReports = New System.Windows.Forms.ComboBox()
        Me.gbReports = New System.Windows.Forms.GroupBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvReaders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSelect.SuspendLayout()
        CType(Me.dgvDoors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAreas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSites, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBasic.SuspendLayout()
        Me.Users.SuspendLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDgvRightClick.SuspendLayout()
        Me.Department.SuspendLayout()
        CType(Me.dgvDepartments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFilter.SuspendLayout()
        Me.gbReports.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboxUser
        '
        Me.cboxUser.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxUser.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cboxUser.ForeColor = System.Drawing.Color.Black
        Me.cboxUser.FormattingEnabled = True
        Me.cboxUser.Location = New System.Drawing.Point(7, 36)
        Me.cboxUser.Margin = New System.Windows.Forms.Padding(4)
        Me.cboxUser.MaxLength = 50
        Me.cboxUser.Name = "cboxUser"
        Me.cboxUser.Size = New System.Drawing.Size(387, 24)
        Me.cboxUser.TabIndex = 1
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(15, 77)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.ShowUpDown = True
        Me.dtpStart.Size = New System.Drawing.Size(78, 26)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(15, 190)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.ShowUpDown = True
        Me.dtpEnd.Size = New System.Drawing.Size(78, 26)
        Me.dtpEnd.TabIndex = 1
        Me.dtpEnd.Value = New Date(2009, 9, 12, 23, 59, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(12, 25)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 16)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "From"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(12, 137)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 16)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "To"
        '
        'checkRepeatDaily
        '
        Me.checkRepeatDaily.AutoSize = True
        Me.checkRepeatDaily.BackColor = System.Drawing.SystemColors.Control
        Me.checkRepeatDaily.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.checkRepeatDaily.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkRepeatDaily.Location = New System.Drawing.Point(15, 226)
        Me.checkRepeatDaily.Name = "checkRepeatDaily"
        Me.checkRepeatDaily.Size = New System.Drawing.Size(104, 20)
        Me.checkRepeatDaily.TabIndex = 74
        Me.checkRepeatDaily.Text = "Repeat daily"
        Me.checkRepeatDaily.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.btnMonth)
        Me.GroupBox1.Controls.Add(Me.btnWeek)
        Me.GroupBox1.Controls.Add(Me.btnDay)
        Me.GroupBox1.Controls.Add(Me.dtpToDate)
        Me.GroupBox1.Controls.Add(Me.dtpFromDate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.checkRepeatDaily)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 252)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select time"
        '
        'btnMonth
        '
        Me.btnMonth.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonth.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMonth.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnMonth.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnMonth.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMonth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMonth.Location = New System.Drawing.Point(221, 110)
        Me.btnMonth.Margin = New System.Windows.Forms.Padding(5)
        Me.btnMonth.Name = "btnMonth"
        Me.btnMonth.Size = New System.Drawing.Size(99, 24)
        Me.btnMonth.TabIndex = 93
        Me.btnMonth.Text = "1 Month"
        Me.btnMonth.UseVisualStyleBackColor = True
        '
        'btnWeek
        '
        Me.btnWeek.BackColor = System.Drawing.SystemColors.Control
        Me.btnWeek.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnWeek.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnWeek.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnWeek.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWeek.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnWeek.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnWeek.Location = New System.Drawing.Point(118, 110)
        Me.btnWeek.Margin = New System.Windows.Forms.Padding(5)
        Me.btnWeek.Name = "btnWeek"
        Me.btnWeek.Size = New System.Drawing.Size(99, 24)
        Me.btnWeek.TabIndex = 92
        Me.btnWeek.Text = "1 Week"
        Me.btnWeek.UseVisualStyleBackColor = True
        '
        'btnDay
        '
        Me.btnDay.BackColor = System.Drawing.SystemColors.Control
        Me.btnDay.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDay.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnDay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDay.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDay.Location = New System.Drawing.Point(15, 110)
        Me.btnDay.Margin = New System.Windows.Forms.Padding(5)
        Me.btnDay.Name = "btnDay"
        Me.btnDay.Size = New System.Drawing.Size(99, 24)
        Me.btnDay.TabIndex = 91
        Me.btnDay.Text = "1 Day"
        Me.btnDay.UseVisualStyleBackColor = True
        '
        'dtpToDate
        '
        Me.dtpToDate.CustomFormat = "HH:mm"
        Me.dtpToDate.Location = New System.Drawing.Point(15, 158)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(302, 26)
        Me.dtpToDate.TabIndex = 82
        Me.dtpToDate.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "HH:mm"
        Me.dtpFromDate.Location = New System.Drawing.Point(15, 45)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(302, 26)
        Me.dtpFromDate.TabIndex = 81
        Me.dtpFromDate.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'dgvReaders
        '
        Me.dgvReaders.AllowUserToAddRows = False
        Me.dgvReaders.AllowUserToDeleteRows = False
        Me.dgvReaders.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvReaders.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvReaders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReaders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.Reader, Me.Area, Me.Site1})
        Me.dgvReaders.ContextMenuStrip = Me.cmsSelect
        Me.dgvReaders.Dock = System.Windows.Forms.DockStyle.Right
        Me.dgvReaders.Location = New System.Drawing.Point(202, 18)
        Me.dgvReaders.Name = "dgvReaders"
        Me.dgvReaders.RowHeadersVisible = False
        Me.dgvReaders.Size = New System.Drawing.Size(542, 156)
        Me.dgvReaders.TabIndex = 0
        Me.dgvReaders.Visible = False
        '
        'chk
        '
        Me.chk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.NullValue = False
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.chk.DefaultCellStyle = DataGridViewCellStyle12
        Me.chk.Name = "chk"
        Me.chk.Width = 35
        '
        'Reader
        '
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        Me.Reader.DefaultCellStyle = DataGridViewCellStyle13
        Me.Reader.HeaderText = "Reader"
        Me.Reader.Name = "Reader"
        Me.Reader.ReadOnly = True
        Me.Reader.Width = 200
        '
        'Area
        '
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        Me.Area.DefaultCellStyle = DataGridViewCellStyle14
        Me.Area.HeaderText = "Area"
        Me.Area.Name = "Area"
        Me.Area.ReadOnly = True
        Me.Area.Width = 150
        '
        'Site1
        '
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Black
        Me.Site1.DefaultCellStyle = DataGridViewCellStyle15
        Me.Site1.HeaderText = "Site"
        Me.Site1.Name = "Site1"
        Me.Site1.ReadOnly = True
        Me.Site1.Width = 150
        '
        'cmsSelect
        '
        Me.cmsSelect.BackColor = System.Drawing.Color.DarkGray
        Me.cmsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiClearAll})
        Me.cmsSelect.Name = "cmsSelect"
        Me.cmsSelect.Size = New System.Drawing.Size(153, 70)
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.Size = New System.Drawing.Size(152, 22)
        Me.tsmiSelectAll.Text = "Select all"
        '
        'tsmiClearAll
        '
        Me.tsmiClearAll.Name = "tsmiClearAll"
        Me.tsmiClearAll.Size = New System.Drawing.Size(152, 22)
        Me.tsmiClearAll.Text = "Clear all"
        '
        'dgvDoors
        '
        Me.dgvDoors.AllowUserToAddRows = False
        Me.dgvDoors.AllowUserToDeleteRows = False
        Me.dgvDoors.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvDoors.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDoors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDoors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.dgvDoors.ContextMenuStrip = Me.cmsSelect
        Me.dgvDoors.Location = New System.Drawing.Point(254, 58)
        Me.dgvDoors.Name = "dgvDoors"
        Me.dgvDoors.RowHeadersVisible = False
        Me.dgvDoors.Size = New System.Drawing.Size(175, 73)
        Me.dgvDoors.TabIndex = 0
        Me.dgvDoors.Visible = False
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.NullValue = False
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewCheckBoxColumn1.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewCheckBoxColumn1.HeaderText = " "
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 17
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn1.HeaderText = "Door"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 200
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn2.HeaderText = "Area"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn3.HeaderText = "Site"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'dgvAreas
        '
        Me.dgvAreas.AllowUserToAddRows = False
        Me.dgvAreas.AllowUserToDeleteRows = False
        Me.dgvAreas.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvAreas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvAreas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAreas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgvAreas.ContextMenuStrip = Me.cmsSelect
        Me.dgvAreas.Location = New System.Drawing.Point(541, 75)
        Me.dgvAreas.Name = "dgvAreas"
        Me.dgvAreas.RowHeadersVisible = False
        Me.dgvAreas.Size = New System.Drawing.Size(93, 56)
        Me.dgvAreas.TabIndex = 0
        Me.dgvAreas.Visible = False
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.NullValue = False
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewCheckBoxColumn2.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewCheckBoxColumn2.HeaderText = " "
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Width = 17
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn5.HeaderText = "Area"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 250
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn6.HeaderText = "Site"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 250
        '
        'dgvSites
        '
        Me.dgvSites.AllowUserToAddRows = False
        Me.dgvSites.AllowUserToDeleteRows = False
        Me.dgvSites.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvSites.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSites.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSites.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn7})
        Me.dgvSites.ContextMenuStrip = Me.cmsSelect
        Me.dgvSites.Location = New System.Drawing.Point(381, 59)
        Me.dgvSites.Name = "dgvSites"
        Me.dgvSites.RowHeadersVisible = False
        Me.dgvSites.Size = New System.Drawing.Size(136, 73)
        Me.dgvSites.TabIndex = 0
        Me.dgvSites.Tag = "XC"
        Me.dgvSites.Visible = False
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.NullValue = False
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewCheckBoxColumn3.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewCheckBoxColumn3.HeaderText = " "
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.Width = 17
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn7.HeaderText = "Site"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 400
        '
        'btnShow
        '
        Me.btnShow.BackColor = System.Drawing.SystemColors.Control
        Me.btnShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnShow.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnShow.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnShow.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnShow.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnShow.Location = New System.Drawing.Point(0, 322)
        Me.btnShow.Margin = New System.Windows.Forms.Padding(5)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(409, 60)
        Me.btnShow.TabIndex = 2
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'tabBasic
        '
        Me.tabBasic.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabBasic.Controls.Add(Me.Users)
        Me.tabBasic.Controls.Add(Me.Department)
        Me.tabBasic.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabBasic.Location = New System.Drawing.Point(0, 0)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.SelectedIndex = 0
        Me.tabBasic.Size = New System.Drawing.Size(409, 314)
        Me.tabBasic.TabIndex = 3
        '
        'Users
        '
        Me.Users.BackColor = System.Drawing.Color.Transparent
        Me.Users.Controls.Add(Me.dgvUsers)
        Me.Users.Controls.Add(Me.CheckUnknown)
        Me.Users.Controls.Add(Me.checkAllUsers)
        Me.Users.Controls.Add(Me.cboxUser)
        Me.Users.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Users.Location = New System.Drawing.Point(4, 28)
        Me.Users.Name = "Users"
        Me.Users.Padding = New System.Windows.Forms.Padding(3)
        Me.Users.Size = New System.Drawing.Size(401, 282)
        Me.Users.TabIndex = 0
        Me.Users.Text = "User"
        Me.Users.UseVisualStyleBackColor = True
        '
        'dgvUsers
        '
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUsers.ColumnHeadersVisible = False
        Me.dgvUsers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UserName, Me.UserChecked})
        Me.dgvUsers.ContextMenuStrip = Me.cmsDgvRightClick
        Me.dgvUsers.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvUsers.Location = New System.Drawing.Point(3, 67)
        Me.dgvUsers.MultiSelect = False
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.RowHeadersVisible = False
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        Me.dgvUsers.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvUsers.Size = New System.Drawing.Size(395, 212)
        Me.dgvUsers.TabIndex = 4
        '
        'UserName
        '
        Me.UserName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UserName.HeaderText = "UserName"
        Me.UserName.Name = "UserName"
        Me.UserName.ReadOnly = True
        '
        'UserChecked
        '
        Me.UserChecked.HeaderText = "UserChecked"
        Me.UserChecked.Name = "UserChecked"
        Me.UserChecked.Width = 20
        '
        'cmsDgvRightClick
        '
        Me.cmsDgvRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDgvClearAll})
        Me.cmsDgvRightClick.Name = "cmsDgvRightClick"
        Me.cmsDgvRightClick.Size = New System.Drawing.Size(119, 26)
        '
        'tsmiDgvClearAll
        '
        Me.tsmiDgvClearAll.Name = "tsmiDgvClearAll"
        Me.tsmiDgvClearAll.Size = New System.Drawing.Size(118, 22)
        Me.tsmiDgvClearAll.Text = "Clear All"
        '
        'CheckUnknown
        '
        Me.CheckUnknown.AutoSize = True
        Me.CheckUnknown.BackColor = System.Drawing.SystemColors.Control
        Me.CheckUnknown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.CheckUnknown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckUnknown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CheckUnknown.Location = New System.Drawing.Point(154, 9)
        Me.CheckUnknown.Name = "CheckUnknown"
        Me.CheckUnknown.Size = New System.Drawing.Size(98, 20)
        Me.CheckUnknown.TabIndex = 3
        Me.CheckUnknown.Text = "Unknown ID"
        Me.CheckUnknown.UseVisualStyleBackColor = True
        '
        'checkAllUsers
        '
        Me.checkAllUsers.AutoSize = True
        Me.checkAllUsers.BackColor = System.Drawing.SystemColors.Control
        Me.checkAllUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.checkAllUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkAllUsers.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.checkAllUsers.Location = New System.Drawing.Point(7, 9)
        Me.checkAllUsers.Name = "checkAllUsers"
        Me.checkAllUsers.Size = New System.Drawing.Size(78, 20)
        Me.checkAllUsers.TabIndex = 0
        Me.checkAllUsers.Text = "All users"
        Me.checkAllUsers.UseVisualStyleBackColor = True
        '
        'Department
        '
        Me.Department.BackColor = System.Drawing.Color.Transparent
        Me.Department.Controls.Add(Me.dgvDepartments)
        Me.Department.Controls.Add(Me.chkAllDepartment)
        Me.Department.Controls.Add(Me.cboxDepartment)
        Me.Department.ForeColor = System.Drawing.Color.White
        Me.Department.Location = New System.Drawing.Point(4, 28)
        Me.Department.Name = "Department"
        Me.Department.Padding = New System.Windows.Forms.Padding(3)
        Me.Department.Size = New System.Drawing.Size(401, 282)
        Me.Department.TabIndex = 1
        Me.Department.Text = "Department"
        Me.Department.UseVisualStyleBackColor = True
        '
        'dgvDepartments
        '
        Me.dgvDepartments.AllowUserToAddRows = False
        Me.dgvDepartments.AllowUserToDeleteRows = False
        Me.dgvDepartments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDepartments.ColumnHeadersVisible = False
        Me.dgvDepartments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DepartmentName, Me.DepartmentChecked})
        Me.dgvDepartments.ContextMenuStrip = Me.cmsDgvRightClick
        Me.dgvDepartments.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvDepartments.Location = New System.Drawing.Point(3, 67)
        Me.dgvDepartments.MultiSelect = False
        Me.dgvDepartments.Name = "dgvDepartments"
        Me.dgvDepartments.RowHeadersVisible = False
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        Me.dgvDepartments.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvDepartments.Size = New System.Drawing.Size(395, 212)
        Me.dgvDepartments.TabIndex = 2
        '
        'DepartmentName
        '
        Me.DepartmentName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DepartmentName.HeaderText = "DepartmentName"
        Me.DepartmentName.Name = "DepartmentName"
        Me.DepartmentName.ReadOnly = True
        '
        'DepartmentChecked
        '
        Me.DepartmentChecked.HeaderText = "DepartmentChecked"
        Me.DepartmentChecked.Name = "DepartmentChecked"
        Me.DepartmentChecked.Width = 20
        '
        'chkAllDepartment
        '
        Me.chkAllDepartment.AutoSize = True
        Me.chkAllDepartment.ForeColor = System.Drawing.Color.Black
        Me.chkAllDepartment.Location = New System.Drawing.Point(7, 9)
        Me.chkAllDepartment.Name = "chkAllDepartment"
        Me.chkAllDepartment.Size = New System.Drawing.Size(122, 20)
        Me.chkAllDepartment.TabIndex = 1
        Me.chkAllDepartment.Text = "All Departments"
        Me.chkAllDepartment.UseVisualStyleBackColor = True
        '
        'cboxDepartment
        '
        Me.cboxDepartment.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxDepartment.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cboxDepartment.ForeColor = System.Drawing.Color.Black
        Me.cboxDepartment.FormattingEnabled = True
        Me.cboxDepartment.Location = New System.Drawing.Point(7, 36)
        Me.cboxDepartment.Margin = New System.Windows.Forms.Padding(4)
        Me.cboxDepartment.MaxLength = 50
        Me.cboxDepartment.Name = "cboxDepartment"
        Me.cboxDepartment.Size = New System.Drawing.Size(387, 24)
        Me.cboxDepartment.Sorted = True
        Me.cboxDepartment.TabIndex = 0
        '
        'gbFilter
        '
        Me.gbFilter.Controls.Add(Me.rb4)
        Me.gbFilter.Controls.Add(Me.dgvSites)
        Me.gbFilter.Controls.Add(Me.dgvAreas)
        Me.gbFilter.Controls.Add(Me.dgvDoors)
        Me.gbFilter.Controls.Add(Me.rb1)
        Me.gbFilter.Controls.Add(Me.rb2)
        Me.gbFilter.Controls.Add(Me.rb3)
        Me.gbFilter.Controls.Add(Me.rb0)
        Me.gbFilter.Controls.Add(Me.dgvReaders)
        Me.gbFilter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbFilter.Location = New System.Drawing.Point(0, 390)
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.Size = New System.Drawing.Size(747, 177)
        Me.gbFilter.TabIndex = 81
        Me.gbFilter.TabStop = False
        Me.gbFilter.Text = "Additional filter"
        '
        'rb4
        '
        Me.rb4.AutoSize = True
        Me.rb4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb4.Location = New System.Drawing.Point(23, 137)
        Me.rb4.Name = "rb4"
        Me.rb4.Size = New System.Drawing.Size(56, 20)
        Me.rb4.TabIndex = 4
        Me.rb4.Tag = "Sites"
        Me.rb4.Text = "Sites"
        Me.rb4.UseVisualStyleBackColor = True
        '
        'rb1
        '
        Me.rb1.AutoSize = True
        Me.rb1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb1.Location = New System.Drawing.Point(23, 59)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(79, 20)
        Me.rb1.TabIndex = 3
        Me.rb1.Tag = "Readers"
        Me.rb1.Text = "Readers"
        Me.rb1.UseVisualStyleBackColor = True
        '
        'rb2
        '
        Me.rb2.AutoSize = True
        Me.rb2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb2.Location = New System.Drawing.Point(23, 85)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(63, 20)
        Me.rb2.TabIndex = 2
        Me.rb2.Tag = "Doors"
        Me.rb2.Text = "Doors"
        Me.rb2.UseVisualStyleBackColor = True
        '
        'rb3
        '
        Me.rb3.AutoSize = True
        Me.rb3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb3.Location = New System.Drawing.Point(23, 111)
        Me.rb3.Name = "rb3"
        Me.rb3.Size = New System.Drawing.Size(62, 20)
        Me.rb3.TabIndex = 1
        Me.rb3.Tag = "Areas"
        Me.rb3.Text = "Areas"
        Me.rb3.UseVisualStyleBackColor = True
        '
        'rb0
        '
        Me.rb0.AutoSize = True
        Me.rb0.Checked = True
        Me.rb0.Location = New System.Drawing.Point(23, 33)
        Me.rb0.Name = "rb0"
        Me.rb0.Size = New System.Drawing.Size(59, 20)
        Me.rb0.TabIndex = 0
        Me.rb0.TabStop = True
        Me.rb0.Tag = "None"
        Me.rb0.Text = "None"
        Me.rb0.UseVisualStyleBackColor = True
        '
        'cboxReports
        '
        Me.cboxReports.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxReports.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cboxReports.ForeColor = System.Drawing.Color.Black
        Me.cboxReports.FormattingEnabled = True
        Me.cboxReports.Location = New System.Drawing.Point(7, 22)
        Me.cboxReports.Margin = New System.Windows.Forms.Padding(4)
        Me.cboxReports.MaxLength = 50
        Me.cboxReports.Name = "cboxReports"
        Me.cboxReports.Size = New System.Drawing.Size(298, 24)
        Me.cboxReports.Sorted = True
        Me.cboxReports.TabIndex = 82
        '
        'gbReports
        '
        Me.gbReports.Controls.Add(Me.btnHelp)
        Me.gbReports.Controls.Add(Me.btnDelete)
        Me.gbReports.Controls.Add(Me.btnLoad)
        Me.gbReports.Controls.Add(Me.btnSave)
        Me.gbReports.Controls.Add(Me.cboxReports)
        Me.gbReports.Location = New System.Drawing.Point(0, 258)
        Me.gbReports.Name = "gbReports"
        Me.gbReports.Size = New System.Drawing.Size(335, 124)
        Me.gbReports.TabIndex = 83
        Me.gbReports.TabStop = False
        Me.gbReports.Text = "Report templates"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(7, 82)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDelete.Location = New System.Drawing.Point(227, 54)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(5)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(77, 60)
        Me.btnDelete.TabIndex = 85
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLoad.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnLoad.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnLoad.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLoad.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLoad.Location = New System.Drawing.Point(140, 54)
        Me.btnLoad.Margin = New System.Windows.Forms.Padding(5)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(78, 60)
        Me.btnLoad.TabIndex = 84
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSave.Location = New System.Drawing.Point(53, 54)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 60)
        Me.btnSave.TabIndex = 83
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tabBasic)
        Me.Panel1.Controls.Add(Me.btnShow)
        Me.Panel1.Location = New System.Drawing.Point(335, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(409, 382)
        Me.Panel1.TabIndex = 84
        '
        'frmReportAccess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(747, 567)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gbReports)
        Me.Controls.Add(Me.gbFilter)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportAccess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Access report"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvReaders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSelect.ResumeLayout(False)
        CType(Me.dgvDoors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAreas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSites, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBasic.ResumeLayout(False)
        Me.Users.ResumeLayout(False)
        Me.Users.PerformLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDgvRightClick.ResumeLayout(False)
        Me.Department.ResumeLayout(False)
        Me.Department.PerformLayout()
        CType(Me.dgvDepartments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFilter.ResumeLayout(False)
        Me.gbFilter.PerformLayout()
        Me.gbReports.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboxUser As System.Windows.Forms.ComboBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents checkRepeatDaily As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvReaders As System.Windows.Forms.DataGridView
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents dgvDoors As System.Windows.Forms.DataGridView
    Friend WithEvents dgvAreas As System.Windows.Forms.DataGridView
    Friend WithEvents dgvSites As System.Windows.Forms.DataGridView
    Friend WithEvents cmsSelect As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabBasic As System.Windows.Forms.TabControl
    Friend WithEvents Users As System.Windows.Forms.TabPage
    Friend WithEvents Department As System.Windows.Forms.TabPage
    Friend WithEvents cboxDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents checkAllUsers As System.Windows.Forms.CheckBox
    Friend WithEvents CheckUnknown As System.Windows.Forms.CheckBox
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbFilter As System.Windows.Forms.GroupBox
    Friend WithEvents rb4 As System.Windows.Forms.RadioButton
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb0 As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboxReports As System.Windows.Forms.ComboBox
    Friend WithEvents gbReports As System.Windows.Forms.GroupBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Reader As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Area As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Site1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvUsers As System.Windows.Forms.DataGridView
    Friend WithEvents chkAllDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents UserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UserChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvDepartments As System.Windows.Forms.DataGridView
    Friend WithEvents DepartmentName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DepartmentChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cmsDgvRightClick As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDgvClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMonth As System.Windows.Forms.Button
    Friend WithEvents btnWeek As System.Windows.Forms.Button
    Friend WithEvents btnDay As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
