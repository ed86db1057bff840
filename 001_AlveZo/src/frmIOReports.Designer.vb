<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmIOReports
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabFilter = New System.Windows.Forms.TabControl()
        Me.tabFI = New System.Windows.Forms.TabPage()
        Me.dgvFI = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colFI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFIName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabFO = New System.Windows.Forms.TabPage()
        Me.dgvFO = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colFO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFOName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabDoors = New System.Windows.Forms.TabPage()
        Me.dgvDoors = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colDoor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDoorName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.dgvControllers = New System.Windows.Forms.DataGridView()
        Me.colController = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.groupTime = New System.Windows.Forms.GroupBox()
        Me.btnMonth = New System.Windows.Forms.Button()
        Me.btnWeek = New System.Windows.Forms.Button()
        Me.btnDay = New System.Windows.Forms.Button()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.checkRepeatDaily = New System.Windows.Forms.CheckBox()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.groupFilter = New System.Windows.Forms.GroupBox()
        Me.dgvDoorEventFilter = New System.Windows.Forms.DataGridView()
        Me.colDoorEventFilterCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colDoorEventName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDoorEventIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnCheckAll = New System.Windows.Forms.Button()
        Me.tabFilter.SuspendLayout()
        Me.tabFI.SuspendLayout()
        CType(Me.dgvFI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFO.SuspendLayout()
        CType(Me.dgvFO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDoors.SuspendLayout()
        CType(Me.dgvDoors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvControllers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupTime.SuspendLayout()
        Me.groupFilter.SuspendLayout()
        CType(Me.dgvDoorEventFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabFilter
        '
        Me.tabFilter.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabFilter.Controls.Add(Me.tabFI)
        Me.tabFilter.Controls.Add(Me.tabFO)
        Me.tabFilter.Controls.Add(Me.tabDoors)
        Me.tabFilter.Location = New System.Drawing.Point(269, 228)
        Me.tabFilter.Name = "tabFilter"
        Me.tabFilter.SelectedIndex = 0
        Me.tabFilter.Size = New System.Drawing.Size(317, 278)
        Me.tabFilter.TabIndex = 4
        '
        'tabFI
        '
        Me.tabFI.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tabFI.Controls.Add(Me.dgvFI)
        Me.tabFI.ForeColor = System.Drawing.Color.White
        Me.tabFI.Location = New System.Drawing.Point(4, 28)
        Me.tabFI.Name = "tabFI"
        Me.tabFI.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFI.Size = New System.Drawing.Size(309, 246)
        Me.tabFI.TabIndex = 0
        Me.tabFI.Text = "tabFI"
        '
        'dgvFI
        '
        Me.dgvFI.AllowUserToAddRows = False
        Me.dgvFI.AllowUserToDeleteRows = False
        Me.dgvFI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFI.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.colFI, Me.colFIName})
        Me.dgvFI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFI.Location = New System.Drawing.Point(3, 3)
        Me.dgvFI.Name = "dgvFI"
        Me.dgvFI.RowHeadersVisible = False
        Me.dgvFI.Size = New System.Drawing.Size(303, 240)
        Me.dgvFI.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column1.HeaderText = " "
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 16
        '
        'colFI
        '
        Me.colFI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.colFI.DefaultCellStyle = DataGridViewCellStyle1
        Me.colFI.HeaderText = "colFI"
        Me.colFI.Name = "colFI"
        Me.colFI.ReadOnly = True
        Me.colFI.Width = 61
        '
        'colFIName
        '
        Me.colFIName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.colFIName.DefaultCellStyle = DataGridViewCellStyle2
        Me.colFIName.HeaderText = "colFIName"
        Me.colFIName.Name = "colFIName"
        '
        'tabFO
        '
        Me.tabFO.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tabFO.Controls.Add(Me.dgvFO)
        Me.tabFO.ForeColor = System.Drawing.Color.White
        Me.tabFO.Location = New System.Drawing.Point(4, 28)
        Me.tabFO.Name = "tabFO"
        Me.tabFO.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFO.Size = New System.Drawing.Size(309, 246)
        Me.tabFO.TabIndex = 1
        Me.tabFO.Text = "tabFO"
        '
        'dgvFO
        '
        Me.dgvFO.AllowUserToAddRows = False
        Me.dgvFO.AllowUserToDeleteRows = False
        Me.dgvFO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.colFO, Me.colFOName})
        Me.dgvFO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFO.Location = New System.Drawing.Point(3, 3)
        Me.dgvFO.Name = "dgvFO"
        Me.dgvFO.RowHeadersVisible = False
        Me.dgvFO.Size = New System.Drawing.Size(303, 240)
        Me.dgvFO.TabIndex = 0
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewCheckBoxColumn1.HeaderText = " "
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 16
        '
        'colFO
        '
        Me.colFO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.colFO.DefaultCellStyle = DataGridViewCellStyle3
        Me.colFO.HeaderText = "colFO"
        Me.colFO.Name = "colFO"
        Me.colFO.ReadOnly = True
        Me.colFO.Width = 68
        '
        'colFOName
        '
        Me.colFOName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.colFOName.DefaultCellStyle = DataGridViewCellStyle4
        Me.colFOName.HeaderText = "colFOName"
        Me.colFOName.Name = "colFOName"
        '
        'tabDoors
        '
        Me.tabDoors.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tabDoors.Controls.Add(Me.dgvDoors)
        Me.tabDoors.ForeColor = System.Drawing.Color.White
        Me.tabDoors.Location = New System.Drawing.Point(4, 28)
        Me.tabDoors.Name = "tabDoors"
        Me.tabDoors.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDoors.Size = New System.Drawing.Size(309, 246)
        Me.tabDoors.TabIndex = 2
        Me.tabDoors.Text = "tabDoors"
        '
        'dgvDoors
        '
        Me.dgvDoors.AllowUserToAddRows = False
        Me.dgvDoors.AllowUserToDeleteRows = False
        Me.dgvDoors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDoors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn2, Me.colDoor, Me.colDoorName})
        Me.dgvDoors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDoors.Location = New System.Drawing.Point(3, 3)
        Me.dgvDoors.Name = "dgvDoors"
        Me.dgvDoors.RowHeadersVisible = False
        Me.dgvDoors.Size = New System.Drawing.Size(303, 240)
        Me.dgvDoors.TabIndex = 0
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewCheckBoxColumn2.HeaderText = " "
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Width = 16
        '
        'colDoor
        '
        Me.colDoor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.colDoor.DefaultCellStyle = DataGridViewCellStyle5
        Me.colDoor.HeaderText = "colDoor"
        Me.colDoor.Name = "colDoor"
        Me.colDoor.ReadOnly = True
        Me.colDoor.Width = 80
        '
        'colDoorName
        '
        Me.colDoorName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.colDoorName.DefaultCellStyle = DataGridViewCellStyle6
        Me.colDoorName.HeaderText = "colDoorName"
        Me.colDoorName.Name = "colDoorName"
        '
        'btnShow
        '
        Me.btnShow.BackColor = System.Drawing.SystemColors.Control
        Me.btnShow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShow.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnShow.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnShow.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnShow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnShow.Location = New System.Drawing.Point(594, 470)
        Me.btnShow.Margin = New System.Windows.Forms.Padding(5)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(275, 36)
        Me.btnShow.TabIndex = 5
        Me.btnShow.Text = "btnShow"
        Me.btnShow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShow.UseVisualStyleBackColor = False
        '
        'dgvControllers
        '
        Me.dgvControllers.AllowUserToAddRows = False
        Me.dgvControllers.AllowUserToDeleteRows = False
        Me.dgvControllers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvControllers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colController})
        Me.dgvControllers.Location = New System.Drawing.Point(12, 228)
        Me.dgvControllers.Name = "dgvControllers"
        Me.dgvControllers.RowHeadersVisible = False
        Me.dgvControllers.Size = New System.Drawing.Size(246, 278)
        Me.dgvControllers.TabIndex = 3
        '
        'colController
        '
        Me.colController.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.colController.DefaultCellStyle = DataGridViewCellStyle7
        Me.colController.HeaderText = "colController"
        Me.colController.Name = "colController"
        Me.colController.ReadOnly = True
        '
        'groupTime
        '
        Me.groupTime.BackColor = System.Drawing.SystemColors.Control
        Me.groupTime.Controls.Add(Me.btnMonth)
        Me.groupTime.Controls.Add(Me.btnWeek)
        Me.groupTime.Controls.Add(Me.btnDay)
        Me.groupTime.Controls.Add(Me.dtpToDate)
        Me.groupTime.Controls.Add(Me.dtpFromDate)
        Me.groupTime.Controls.Add(Me.lblFrom)
        Me.groupTime.Controls.Add(Me.checkRepeatDaily)
        Me.groupTime.Controls.Add(Me.dtpStart)
        Me.groupTime.Controls.Add(Me.lblTo)
        Me.groupTime.Controls.Add(Me.dtpEnd)
        Me.groupTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.groupTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupTime.Location = New System.Drawing.Point(12, 12)
        Me.groupTime.Name = "groupTime"
        Me.groupTime.Size = New System.Drawing.Size(567, 210)
        Me.groupTime.TabIndex = 6
        Me.groupTime.TabStop = False
        Me.groupTime.Text = "groupTime"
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
        Me.btnMonth.Location = New System.Drawing.Point(255, 79)
        Me.btnMonth.Margin = New System.Windows.Forms.Padding(5)
        Me.btnMonth.Name = "btnMonth"
        Me.btnMonth.Size = New System.Drawing.Size(99, 24)
        Me.btnMonth.TabIndex = 96
        Me.btnMonth.Text = "btnMonth"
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
        Me.btnWeek.Location = New System.Drawing.Point(152, 79)
        Me.btnWeek.Margin = New System.Windows.Forms.Padding(5)
        Me.btnWeek.Name = "btnWeek"
        Me.btnWeek.Size = New System.Drawing.Size(99, 24)
        Me.btnWeek.TabIndex = 95
        Me.btnWeek.Text = "btnWeek"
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
        Me.btnDay.Location = New System.Drawing.Point(49, 79)
        Me.btnDay.Margin = New System.Windows.Forms.Padding(5)
        Me.btnDay.Name = "btnDay"
        Me.btnDay.Size = New System.Drawing.Size(99, 24)
        Me.btnDay.TabIndex = 94
        Me.btnDay.Text = "btnDay"
        Me.btnDay.UseVisualStyleBackColor = True
        '
        'dtpToDate
        '
        Me.dtpToDate.CustomFormat = "HH:mm"
        Me.dtpToDate.Location = New System.Drawing.Point(14, 135)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(371, 26)
        Me.dtpToDate.TabIndex = 82
        Me.dtpToDate.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "HH:mm"
        Me.dtpFromDate.Location = New System.Drawing.Point(14, 44)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(371, 26)
        Me.dtpFromDate.TabIndex = 81
        Me.dtpFromDate.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.BackColor = System.Drawing.SystemColors.Control
        Me.lblFrom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(11, 25)
        Me.lblFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(52, 16)
        Me.lblFrom.TabIndex = 72
        Me.lblFrom.Text = "lblFrom"
        '
        'checkRepeatDaily
        '
        Me.checkRepeatDaily.AutoSize = True
        Me.checkRepeatDaily.BackColor = System.Drawing.SystemColors.Control
        Me.checkRepeatDaily.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.checkRepeatDaily.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkRepeatDaily.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.checkRepeatDaily.Location = New System.Drawing.Point(14, 184)
        Me.checkRepeatDaily.Name = "checkRepeatDaily"
        Me.checkRepeatDaily.Size = New System.Drawing.Size(138, 20)
        Me.checkRepeatDaily.TabIndex = 74
        Me.checkRepeatDaily.Text = "checkRepeatDaily"
        Me.checkRepeatDaily.UseVisualStyleBackColor = True
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(403, 44)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.ShowUpDown = True
        Me.dtpStart.Size = New System.Drawing.Size(78, 26)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(11, 116)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(38, 16)
        Me.lblTo.TabIndex = 73
        Me.lblTo.Text = "lblTo"
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(403, 135)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.ShowUpDown = True
        Me.dtpEnd.Size = New System.Drawing.Size(78, 26)
        Me.dtpEnd.TabIndex = 1
        Me.dtpEnd.Value = New Date(2009, 9, 12, 23, 59, 0, 0)
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(879, 474)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'groupFilter
        '
        Me.groupFilter.Controls.Add(Me.dgvDoorEventFilter)
        Me.groupFilter.Controls.Add(Me.btnClearAll)
        Me.groupFilter.Controls.Add(Me.btnCheckAll)
        Me.groupFilter.Location = New System.Drawing.Point(600, 19)
        Me.groupFilter.Name = "groupFilter"
        Me.groupFilter.Size = New System.Drawing.Size(310, 438)
        Me.groupFilter.TabIndex = 158
        Me.groupFilter.TabStop = False
        Me.groupFilter.Text = "groupFilter"
        Me.groupFilter.Visible = False
        '
        'dgvDoorEventFilter
        '
        Me.dgvDoorEventFilter.AllowUserToAddRows = False
        Me.dgvDoorEventFilter.AllowUserToDeleteRows = False
        Me.dgvDoorEventFilter.AllowUserToOrderColumns = True
        Me.dgvDoorEventFilter.AllowUserToResizeColumns = False
        Me.dgvDoorEventFilter.AllowUserToResizeRows = False
        Me.dgvDoorEventFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDoorEventFilter.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDoorEventFilterCheck, Me.colDoorEventName, Me.colDoorEventIndex})
        Me.dgvDoorEventFilter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvDoorEventFilter.Location = New System.Drawing.Point(3, 65)
        Me.dgvDoorEventFilter.Name = "dgvDoorEventFilter"
        Me.dgvDoorEventFilter.RowHeadersVisible = False
        Me.dgvDoorEventFilter.Size = New System.Drawing.Size(304, 370)
        Me.dgvDoorEventFilter.TabIndex = 8
        '
        'colDoorEventFilterCheck
        '
        Me.colDoorEventFilterCheck.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colDoorEventFilterCheck.HeaderText = ""
        Me.colDoorEventFilterCheck.Name = "colDoorEventFilterCheck"
        Me.colDoorEventFilterCheck.Width = 30
        '
        'colDoorEventName
        '
        Me.colDoorEventName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDoorEventName.HeaderText = "colDoorEventName"
        Me.colDoorEventName.Name = "colDoorEventName"
        Me.colDoorEventName.ReadOnly = True
        '
        'colDoorEventIndex
        '
        Me.colDoorEventIndex.HeaderText = "colDoorEventIndex"
        Me.colDoorEventIndex.Name = "colDoorEventIndex"
        Me.colDoorEventIndex.ReadOnly = True
        Me.colDoorEventIndex.Visible = False
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearAll.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnClearAll.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnClearAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClearAll.Location = New System.Drawing.Point(152, 29)
        Me.btnClearAll.Margin = New System.Windows.Forms.Padding(5)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(140, 25)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "btnClearAll"
        Me.btnClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnClearAll.UseVisualStyleBackColor = False
        '
        'btnCheckAll
        '
        Me.btnCheckAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnCheckAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCheckAll.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCheckAll.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnCheckAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnCheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCheckAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCheckAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCheckAll.Location = New System.Drawing.Point(8, 29)
        Me.btnCheckAll.Margin = New System.Windows.Forms.Padding(5)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.Size = New System.Drawing.Size(140, 25)
        Me.btnCheckAll.TabIndex = 6
        Me.btnCheckAll.Text = "btnCheckAll"
        Me.btnCheckAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCheckAll.UseVisualStyleBackColor = False
        '
        'frmIOReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(923, 514)
        Me.Controls.Add(Me.groupFilter)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.groupTime)
        Me.Controls.Add(Me.dgvControllers)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.tabFilter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIOReports"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.tabFilter.ResumeLayout(False)
        Me.tabFI.ResumeLayout(False)
        CType(Me.dgvFI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFO.ResumeLayout(False)
        CType(Me.dgvFO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDoors.ResumeLayout(False)
        CType(Me.dgvDoors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvControllers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupTime.ResumeLayout(False)
        Me.groupTime.PerformLayout()
        Me.groupFilter.ResumeLayout(False)
        CType(Me.dgvDoorEventFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabFilter As TabControl
    Friend WithEvents tabFI As TabPage
    Friend WithEvents btnShow As Button
    Friend WithEvents tabFO As TabPage
    Friend WithEvents tabDoors As TabPage
    Friend WithEvents dgvFI As DataGridView
    Friend WithEvents dgvControllers As DataGridView
    Friend WithEvents dgvFO As DataGridView
    Friend WithEvents dgvDoors As DataGridView
    Friend WithEvents groupTime As GroupBox
    Friend WithEvents dtpToDate As DateTimePicker
    Friend WithEvents dtpFromDate As DateTimePicker
    Friend WithEvents lblFrom As Label
    Friend WithEvents checkRepeatDaily As CheckBox
    Friend WithEvents dtpStart As DateTimePicker
    Friend WithEvents lblTo As Label
    Friend WithEvents dtpEnd As DateTimePicker
    Friend WithEvents btnMonth As Button
    Friend WithEvents btnWeek As Button
    Friend WithEvents btnDay As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents groupFilter As GroupBox
    Friend WithEvents colController As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewCheckBoxColumn
    Friend WithEvents colFI As DataGridViewTextBoxColumn
    Friend WithEvents colFIName As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents colFO As DataGridViewTextBoxColumn
    Friend WithEvents colFOName As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As DataGridViewCheckBoxColumn
    Friend WithEvents colDoor As DataGridViewTextBoxColumn
    Friend WithEvents colDoorName As DataGridViewTextBoxColumn
    Friend WithEvents btnClearAll As Button
    Friend WithEvents btnCheckAll As Button
    Friend WithEvents dgvDoorEventFilter As DataGridView
    Friend WithEvents colDoorEventFilterCheck As DataGridViewCheckBoxColumn
    Friend WithEvents colDoorEventName As DataGridViewTextBoxColumn
    Friend WithEvents colDoorEventIndex As DataGridViewTextBoxColumn
End Class
