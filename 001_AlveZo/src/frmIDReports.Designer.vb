<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIDReports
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIDReports))
        Me.btnAuthorisations = New System.Windows.Forms.Button()
        Me.cmsDgvRightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDgvClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvDoors = New System.Windows.Forms.DataGridView()
        Me.colDoors = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCheckDoor = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnIDList = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAuthorisationsPerDoor = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDoors = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CheckDoorCheck = New System.Windows.Forms.CheckBox()
        Me.CheckDoorUncheck = New System.Windows.Forms.CheckBox()
        Me.Department = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboxDepartment = New System.Windows.Forms.ComboBox()
        Me.dgvDepartments = New System.Windows.Forms.DataGridView()
        Me.DepartmentChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DepartmentName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkAllDepartment = New System.Windows.Forms.CheckBox()
        Me.Users = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboxUser = New System.Windows.Forms.ComboBox()
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.UserChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.checkAllUsers = New System.Windows.Forms.CheckBox()
        Me.tabBasic = New System.Windows.Forms.TabControl()
        Me.cmsDgvRightClick.SuspendLayout()
        CType(Me.dgvDoors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpMain.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Department.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgvDepartments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Users.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBasic.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAuthorisations
        '
        Me.btnAuthorisations.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAuthorisations.AutoSize = True
        Me.btnAuthorisations.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAuthorisations.BackColor = System.Drawing.SystemColors.Control
        Me.btnAuthorisations.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAuthorisations.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAuthorisations.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnAuthorisations.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnAuthorisations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAuthorisations.Location = New System.Drawing.Point(156, 5)
        Me.btnAuthorisations.Margin = New System.Windows.Forms.Padding(5)
        Me.btnAuthorisations.Name = "btnAuthorisations"
        Me.btnAuthorisations.Size = New System.Drawing.Size(120, 26)
        Me.btnAuthorisations.TabIndex = 2
        Me.btnAuthorisations.Text = "btnAuthorisations"
        Me.btnAuthorisations.UseVisualStyleBackColor = True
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
        'dgvDoors
        '
        Me.dgvDoors.AllowUserToAddRows = False
        Me.dgvDoors.AllowUserToDeleteRows = False
        Me.dgvDoors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDoors.ColumnHeadersVisible = False
        Me.dgvDoors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDoors, Me.colCheckDoor})
        Me.dgvDoors.ContextMenuStrip = Me.cmsDgvRightClick
        Me.dgvDoors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDoors.Location = New System.Drawing.Point(328, 29)
        Me.dgvDoors.MultiSelect = False
        Me.dgvDoors.Name = "dgvDoors"
        Me.dgvDoors.RowHeadersVisible = False
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        Me.dgvDoors.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDoors.Size = New System.Drawing.Size(282, 297)
        Me.dgvDoors.TabIndex = 2
        '
        'colDoors
        '
        Me.colDoors.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDoors.HeaderText = "colDoors"
        Me.colDoors.Name = "colDoors"
        Me.colDoors.ReadOnly = True
        '
        'colCheckDoor
        '
        Me.colCheckDoor.HeaderText = "colCheckDoor"
        Me.colCheckDoor.Name = "colCheckDoor"
        Me.colCheckDoor.Width = 20
        '
        'btnIDList
        '
        Me.btnIDList.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnIDList.AutoSize = True
        Me.btnIDList.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnIDList.Location = New System.Drawing.Point(79, 5)
        Me.btnIDList.Name = "btnIDList"
        Me.btnIDList.Size = New System.Drawing.Size(69, 26)
        Me.btnIDList.TabIndex = 4
        Me.btnIDList.Text = "btnIDList"
        Me.btnIDList.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 332)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.Controls.Add(Me.dgvDoors, 2, 1)
        Me.tlpMain.Controls.Add(Me.btnAuthorisationsPerDoor, 2, 2)
        Me.tlpMain.Controls.Add(Me.tabBasic, 0, 0)
        Me.tlpMain.Controls.Add(Me.btnHelp, 0, 2)
        Me.tlpMain.Controls.Add(Me.FlowLayoutPanel1, 1, 2)
        Me.tlpMain.Controls.Add(Me.FlowLayoutPanel2, 2, 0)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 3
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.Size = New System.Drawing.Size(613, 371)
        Me.tlpMain.TabIndex = 158
        '
        'btnAuthorisationsPerDoor
        '
        Me.btnAuthorisationsPerDoor.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAuthorisationsPerDoor.AutoSize = True
        Me.btnAuthorisationsPerDoor.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAuthorisationsPerDoor.BackColor = System.Drawing.SystemColors.Control
        Me.btnAuthorisationsPerDoor.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAuthorisationsPerDoor.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAuthorisationsPerDoor.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnAuthorisationsPerDoor.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnAuthorisationsPerDoor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAuthorisationsPerDoor.Location = New System.Drawing.Point(437, 337)
        Me.btnAuthorisationsPerDoor.Margin = New System.Windows.Forms.Padding(5)
        Me.btnAuthorisationsPerDoor.Name = "btnAuthorisationsPerDoor"
        Me.btnAuthorisationsPerDoor.Size = New System.Drawing.Size(171, 26)
        Me.btnAuthorisationsPerDoor.TabIndex = 5
        Me.btnAuthorisationsPerDoor.Text = "btnAuthorisationsPerDoor"
        Me.btnAuthorisationsPerDoor.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAuthorisations)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnIDList)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(41, 332)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(281, 36)
        Me.FlowLayoutPanel1.TabIndex = 158
        '
        'lblDoors
        '
        Me.lblDoors.AutoSize = True
        Me.lblDoors.Location = New System.Drawing.Point(3, 0)
        Me.lblDoors.Name = "lblDoors"
        Me.lblDoors.Size = New System.Drawing.Size(59, 16)
        Me.lblDoors.TabIndex = 159
        Me.lblDoors.Text = "lblDoors"
        Me.lblDoors.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.Controls.Add(Me.lblDoors)
        Me.FlowLayoutPanel2.Controls.Add(Me.CheckDoorCheck)
        Me.FlowLayoutPanel2.Controls.Add(Me.CheckDoorUncheck)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(328, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(282, 20)
        Me.FlowLayoutPanel2.TabIndex = 160
        '
        'CheckDoorCheck
        '
        Me.CheckDoorCheck.AutoSize = True
        Me.CheckDoorCheck.Checked = True
        Me.CheckDoorCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckDoorCheck.Location = New System.Drawing.Point(68, 3)
        Me.CheckDoorCheck.Name = "CheckDoorCheck"
        Me.CheckDoorCheck.Size = New System.Drawing.Size(15, 14)
        Me.CheckDoorCheck.TabIndex = 0
        Me.CheckDoorCheck.UseVisualStyleBackColor = True
        '
        'CheckDoorUncheck
        '
        Me.CheckDoorUncheck.AutoSize = True
        Me.CheckDoorUncheck.Location = New System.Drawing.Point(89, 3)
        Me.CheckDoorUncheck.Name = "CheckDoorUncheck"
        Me.CheckDoorUncheck.Size = New System.Drawing.Size(15, 14)
        Me.CheckDoorUncheck.TabIndex = 1
        Me.CheckDoorUncheck.UseVisualStyleBackColor = True
        '
        'Department
        '
        Me.Department.BackColor = System.Drawing.Color.Transparent
        Me.Department.Controls.Add(Me.TableLayoutPanel2)
        Me.Department.ForeColor = System.Drawing.Color.White
        Me.Department.Location = New System.Drawing.Point(4, 28)
        Me.Department.Name = "Department"
        Me.Department.Padding = New System.Windows.Forms.Padding(3)
        Me.Department.Size = New System.Drawing.Size(367, 339)
        Me.Department.TabIndex = 1
        Me.Department.Text = "Department"
        Me.Department.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkAllDepartment, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.dgvDepartments, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboxDepartment, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(361, 333)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'cboxDepartment
        '
        Me.cboxDepartment.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxDepartment.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxDepartment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cboxDepartment.ForeColor = System.Drawing.Color.Black
        Me.cboxDepartment.FormattingEnabled = True
        Me.cboxDepartment.Location = New System.Drawing.Point(4, 30)
        Me.cboxDepartment.Margin = New System.Windows.Forms.Padding(4)
        Me.cboxDepartment.MaxLength = 50
        Me.cboxDepartment.Name = "cboxDepartment"
        Me.cboxDepartment.Size = New System.Drawing.Size(353, 24)
        Me.cboxDepartment.Sorted = True
        Me.cboxDepartment.TabIndex = 0
        '
        'dgvDepartments
        '
        Me.dgvDepartments.AllowUserToAddRows = False
        Me.dgvDepartments.AllowUserToDeleteRows = False
        Me.dgvDepartments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDepartments.ColumnHeadersVisible = False
        Me.dgvDepartments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DepartmentName, Me.DepartmentChecked})
        Me.dgvDepartments.ContextMenuStrip = Me.cmsDgvRightClick
        Me.dgvDepartments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDepartments.Location = New System.Drawing.Point(3, 61)
        Me.dgvDepartments.MultiSelect = False
        Me.dgvDepartments.Name = "dgvDepartments"
        Me.dgvDepartments.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        Me.dgvDepartments.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvDepartments.Size = New System.Drawing.Size(355, 269)
        Me.dgvDepartments.TabIndex = 2
        '
        'DepartmentChecked
        '
        Me.DepartmentChecked.HeaderText = "DepartmentChecked"
        Me.DepartmentChecked.Name = "DepartmentChecked"
        Me.DepartmentChecked.Width = 20
        '
        'DepartmentName
        '
        Me.DepartmentName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DepartmentName.HeaderText = "DepartmentName"
        Me.DepartmentName.Name = "DepartmentName"
        Me.DepartmentName.ReadOnly = True
        '
        'chkAllDepartment
        '
        Me.chkAllDepartment.AutoSize = True
        Me.chkAllDepartment.ForeColor = System.Drawing.Color.Black
        Me.chkAllDepartment.Location = New System.Drawing.Point(3, 3)
        Me.chkAllDepartment.Name = "chkAllDepartment"
        Me.chkAllDepartment.Size = New System.Drawing.Size(133, 20)
        Me.chkAllDepartment.TabIndex = 1
        Me.chkAllDepartment.Text = "chkAllDepartment"
        Me.chkAllDepartment.UseVisualStyleBackColor = True
        '
        'Users
        '
        Me.Users.BackColor = System.Drawing.Color.Transparent
        Me.Users.Controls.Add(Me.TableLayoutPanel1)
        Me.Users.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Users.Location = New System.Drawing.Point(4, 28)
        Me.Users.Margin = New System.Windows.Forms.Padding(0)
        Me.Users.Name = "Users"
        Me.Users.Padding = New System.Windows.Forms.Padding(3)
        Me.Users.Size = New System.Drawing.Size(317, 297)
        Me.Users.TabIndex = 0
        Me.Users.Text = "User"
        Me.Users.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.checkAllUsers, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dgvUsers, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboxUser, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(311, 291)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'cboxUser
        '
        Me.cboxUser.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxUser.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cboxUser.ForeColor = System.Drawing.Color.Black
        Me.cboxUser.FormattingEnabled = True
        Me.cboxUser.Location = New System.Drawing.Point(4, 30)
        Me.cboxUser.Margin = New System.Windows.Forms.Padding(4)
        Me.cboxUser.MaxLength = 50
        Me.cboxUser.Name = "cboxUser"
        Me.cboxUser.Size = New System.Drawing.Size(303, 24)
        Me.cboxUser.TabIndex = 1
        '
        'dgvUsers
        '
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUsers.ColumnHeadersVisible = False
        Me.dgvUsers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UserName, Me.UserChecked})
        Me.dgvUsers.ContextMenuStrip = Me.cmsDgvRightClick
        Me.dgvUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvUsers.Location = New System.Drawing.Point(3, 61)
        Me.dgvUsers.MultiSelect = False
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.RowHeadersVisible = False
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.dgvUsers.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvUsers.Size = New System.Drawing.Size(305, 227)
        Me.dgvUsers.TabIndex = 4
        '
        'UserChecked
        '
        Me.UserChecked.HeaderText = "UserChecked"
        Me.UserChecked.Name = "UserChecked"
        Me.UserChecked.Width = 20
        '
        'UserName
        '
        Me.UserName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UserName.HeaderText = "UserName"
        Me.UserName.Name = "UserName"
        Me.UserName.ReadOnly = True
        '
        'checkAllUsers
        '
        Me.checkAllUsers.AutoSize = True
        Me.checkAllUsers.BackColor = System.Drawing.SystemColors.Control
        Me.checkAllUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.checkAllUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkAllUsers.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.checkAllUsers.Location = New System.Drawing.Point(3, 3)
        Me.checkAllUsers.Name = "checkAllUsers"
        Me.checkAllUsers.Size = New System.Drawing.Size(114, 20)
        Me.checkAllUsers.TabIndex = 0
        Me.checkAllUsers.Text = "checkAllUsers"
        Me.checkAllUsers.UseVisualStyleBackColor = True
        '
        'tabBasic
        '
        Me.tabBasic.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tlpMain.SetColumnSpan(Me.tabBasic, 2)
        Me.tabBasic.Controls.Add(Me.Users)
        Me.tabBasic.Controls.Add(Me.Department)
        Me.tabBasic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabBasic.Location = New System.Drawing.Point(0, 0)
        Me.tabBasic.Margin = New System.Windows.Forms.Padding(0)
        Me.tabBasic.Name = "tabBasic"
        Me.tlpMain.SetRowSpan(Me.tabBasic, 2)
        Me.tabBasic.SelectedIndex = 0
        Me.tabBasic.Size = New System.Drawing.Size(325, 329)
        Me.tabBasic.TabIndex = 3
        '
        'frmIDReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(613, 371)
        Me.Controls.Add(Me.tlpMain)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIDReports"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ID Reports"
        Me.TopMost = True
        Me.cmsDgvRightClick.ResumeLayout(False)
        CType(Me.dgvDoors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.Department.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgvDepartments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Users.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBasic.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnAuthorisations As Button
    Friend WithEvents cmsDgvRightClick As ContextMenuStrip
    Friend WithEvents tsmiDgvClearAll As ToolStripMenuItem
    Friend WithEvents btnIDList As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents btnAuthorisationsPerDoor As Button
    Friend WithEvents dgvDoors As DataGridView
    Friend WithEvents lblDoors As Label
    Friend WithEvents colDoors As DataGridViewTextBoxColumn
    Friend WithEvents colCheckDoor As DataGridViewCheckBoxColumn
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents CheckDoorCheck As CheckBox
    Friend WithEvents CheckDoorUncheck As CheckBox
    Friend WithEvents tabBasic As TabControl
    Friend WithEvents Users As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents checkAllUsers As CheckBox
    Friend WithEvents dgvUsers As DataGridView
    Friend WithEvents UserName As DataGridViewTextBoxColumn
    Friend WithEvents UserChecked As DataGridViewCheckBoxColumn
    Friend WithEvents cboxUser As ComboBox
    Friend WithEvents Department As TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents chkAllDepartment As CheckBox
    Friend WithEvents dgvDepartments As DataGridView
    Friend WithEvents DepartmentName As DataGridViewTextBoxColumn
    Friend WithEvents DepartmentChecked As DataGridViewCheckBoxColumn
    Friend WithEvents cboxDepartment As ComboBox
End Class
