Partial Class frmImport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.gbSelection = New System.Windows.Forms.GroupBox()
        Me.chbID_type = New System.Windows.Forms.CheckBox()
        Me.chbID_type1 = New System.Windows.Forms.CheckBox()
        Me.chbID_type2 = New System.Windows.Forms.CheckBox()
        Me.chbID_type3 = New System.Windows.Forms.CheckBox()
        Me.chbID1 = New System.Windows.Forms.CheckBox()
        Me.chbID2 = New System.Windows.Forms.CheckBox()
        Me.chbID3 = New System.Windows.Forms.CheckBox()
        Me.chbFingers = New System.Windows.Forms.CheckBox()
        Me.chbSiteUserCode = New System.Windows.Forms.CheckBox()
        Me.chbUserCode = New System.Windows.Forms.CheckBox()
        Me.chbName = New System.Windows.Forms.CheckBox()
        Me.chbID = New System.Windows.Forms.CheckBox()
        Me.chbKey_Code = New System.Windows.Forms.CheckBox()
        Me.chbDepartment = New System.Windows.Forms.CheckBox()
        Me.chbAccessLevel = New System.Windows.Forms.CheckBox()
        Me.chbWorkgroup = New System.Windows.Forms.CheckBox()
        Me.chbStart = New System.Windows.Forms.CheckBox()
        Me.chbStop = New System.Windows.Forms.CheckBox()
        Me.chbDetail1 = New System.Windows.Forms.CheckBox()
        Me.chbDetail2 = New System.Windows.Forms.CheckBox()
        Me.chbDetail3 = New System.Windows.Forms.CheckBox()
        Me.chbDetail4 = New System.Windows.Forms.CheckBox()
        Me.chbDetail5 = New System.Windows.Forms.CheckBox()
        Me.chbDetail6 = New System.Windows.Forms.CheckBox()
        Me.chbDetail7 = New System.Windows.Forms.CheckBox()
        Me.chbDetail8 = New System.Windows.Forms.CheckBox()
        Me.chbDetail9 = New System.Windows.Forms.CheckBox()
        Me.chbDetail10 = New System.Windows.Forms.CheckBox()
        Me.chbDetail11 = New System.Windows.Forms.CheckBox()
        Me.chbDetail12 = New System.Windows.Forms.CheckBox()
        Me.chbDetail13 = New System.Windows.Forms.CheckBox()
        Me.chbDetail14 = New System.Windows.Forms.CheckBox()
        Me.chbDetail15 = New System.Windows.Forms.CheckBox()
        Me.chbDetail16 = New System.Windows.Forms.CheckBox()
        Me.chbDetail17 = New System.Windows.Forms.CheckBox()
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.dgvDepartments = New System.Windows.Forms.DataGridView()
        Me.dgvWorkgroups = New System.Windows.Forms.DataGridView()
        Me.dgvAccessLevels = New System.Windows.Forms.DataGridView()
        Me.btnCheckData = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.pbUsers = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbButtons = New System.Windows.Forms.GroupBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.tabImport = New System.Windows.Forms.TabControl()
        Me.tabSelection = New System.Windows.Forms.TabPage()
        Me.tabDefaults = New System.Windows.Forms.TabPage()
        Me.gbDefaults = New System.Windows.Forms.GroupBox()
        Me.gbAutoID = New System.Windows.Forms.GroupBox()
        Me.txtAutoID = New System.Windows.Forms.TextBox()
        Me.lblStartFrom = New System.Windows.Forms.Label()
        Me.chbAutoAssignID = New System.Windows.Forms.CheckBox()
        Me.lblDefaultsDescription = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.cbDepartment = New System.Windows.Forms.ComboBox()
        Me.lblValidUntil = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lblAccessLevel = New System.Windows.Forms.Label()
        Me.lblValidFrom = New System.Windows.Forms.Label()
        Me.cbAccessLevel = New System.Windows.Forms.ComboBox()
        Me.cbWorkgroup = New System.Windows.Forms.ComboBox()
        Me.lblWorkgroup = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.gbSelection.SuspendLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDepartments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvWorkgroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAccessLevels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbButtons.SuspendLayout()
        Me.tabImport.SuspendLayout()
        Me.tabSelection.SuspendLayout()
        Me.tabDefaults.SuspendLayout()
        Me.gbDefaults.SuspendLayout()
        Me.gbAutoID.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSelection
        '
        Me.gbSelection.Controls.Add(Me.chbID_type)
        Me.gbSelection.Controls.Add(Me.chbID_type1)
        Me.gbSelection.Controls.Add(Me.chbID_type2)
        Me.gbSelection.Controls.Add(Me.chbID_type3)
        Me.gbSelection.Controls.Add(Me.chbID1)
        Me.gbSelection.Controls.Add(Me.chbID2)
        Me.gbSelection.Controls.Add(Me.chbID3)
        Me.gbSelection.Controls.Add(Me.chbFingers)
        Me.gbSelection.Controls.Add(Me.chbSiteUserCode)
        Me.gbSelection.Controls.Add(Me.chbUserCode)
        Me.gbSelection.Controls.Add(Me.chbName)
        Me.gbSelection.Controls.Add(Me.chbID)
        Me.gbSelection.Controls.Add(Me.chbKey_Code)
        Me.gbSelection.Controls.Add(Me.chbDepartment)
        Me.gbSelection.Controls.Add(Me.chbAccessLevel)
        Me.gbSelection.Controls.Add(Me.chbWorkgroup)
        Me.gbSelection.Controls.Add(Me.chbStart)
        Me.gbSelection.Controls.Add(Me.chbStop)
        Me.gbSelection.Controls.Add(Me.chbDetail1)
        Me.gbSelection.Controls.Add(Me.chbDetail2)
        Me.gbSelection.Controls.Add(Me.chbDetail3)
        Me.gbSelection.Controls.Add(Me.chbDetail4)
        Me.gbSelection.Controls.Add(Me.chbDetail5)
        Me.gbSelection.Controls.Add(Me.chbDetail6)
        Me.gbSelection.Controls.Add(Me.chbDetail7)
        Me.gbSelection.Controls.Add(Me.chbDetail8)
        Me.gbSelection.Controls.Add(Me.chbDetail9)
        Me.gbSelection.Controls.Add(Me.chbDetail10)
        Me.gbSelection.Controls.Add(Me.chbDetail11)
        Me.gbSelection.Controls.Add(Me.chbDetail12)
        Me.gbSelection.Controls.Add(Me.chbDetail13)
        Me.gbSelection.Controls.Add(Me.chbDetail14)
        Me.gbSelection.Controls.Add(Me.chbDetail15)
        Me.gbSelection.Controls.Add(Me.chbDetail16)
        Me.gbSelection.Controls.Add(Me.chbDetail17)
        Me.gbSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSelection.Location = New System.Drawing.Point(3, 3)
        Me.gbSelection.Name = "gbSelection"
        Me.gbSelection.Size = New System.Drawing.Size(393, 430)
        Me.gbSelection.TabIndex = 0
        Me.gbSelection.TabStop = False
        '
        'chbID_type
        '
        Me.chbID_type.AutoSize = True
        Me.chbID_type.Enabled = False
        Me.chbID_type.Location = New System.Drawing.Point(6, 227)
        Me.chbID_type.Name = "chbID_type"
        Me.chbID_type.Size = New System.Drawing.Size(60, 17)
        Me.chbID_type.TabIndex = 59
        Me.chbID_type.Tag = "ID_type"
        Me.chbID_type.Text = "ID type"
        Me.chbID_type.UseVisualStyleBackColor = True
        '
        'chbID_type1
        '
        Me.chbID_type1.AutoSize = True
        Me.chbID_type1.Enabled = False
        Me.chbID_type1.Location = New System.Drawing.Point(6, 250)
        Me.chbID_type1.Name = "chbID_type1"
        Me.chbID_type1.Size = New System.Drawing.Size(66, 17)
        Me.chbID_type1.TabIndex = 58
        Me.chbID_type1.Tag = "ID_type1"
        Me.chbID_type1.Text = "ID1 type"
        Me.chbID_type1.UseVisualStyleBackColor = True
        '
        'chbID_type2
        '
        Me.chbID_type2.AutoSize = True
        Me.chbID_type2.Enabled = False
        Me.chbID_type2.Location = New System.Drawing.Point(6, 273)
        Me.chbID_type2.Name = "chbID_type2"
        Me.chbID_type2.Size = New System.Drawing.Size(66, 17)
        Me.chbID_type2.TabIndex = 57
        Me.chbID_type2.Tag = "ID_type2"
        Me.chbID_type2.Text = "ID2 type"
        Me.chbID_type2.UseVisualStyleBackColor = True
        '
        'chbID_type3
        '
        Me.chbID_type3.AutoSize = True
        Me.chbID_type3.Enabled = False
        Me.chbID_type3.Location = New System.Drawing.Point(6, 296)
        Me.chbID_type3.Name = "chbID_type3"
        Me.chbID_type3.Size = New System.Drawing.Size(66, 17)
        Me.chbID_type3.TabIndex = 56
        Me.chbID_type3.Tag = "ID_type3"
        Me.chbID_type3.Text = "ID3 type"
        Me.chbID_type3.UseVisualStyleBackColor = True
        '
        'chbID1
        '
        Me.chbID1.AutoSize = True
        Me.chbID1.Enabled = False
        Me.chbID1.Location = New System.Drawing.Point(6, 158)
        Me.chbID1.Name = "chbID1"
        Me.chbID1.Size = New System.Drawing.Size(43, 17)
        Me.chbID1.TabIndex = 55
        Me.chbID1.Tag = "ID1"
        Me.chbID1.Text = "ID1"
        Me.chbID1.UseVisualStyleBackColor = True
        '
        'chbID2
        '
        Me.chbID2.AutoSize = True
        Me.chbID2.Enabled = False
        Me.chbID2.Location = New System.Drawing.Point(6, 181)
        Me.chbID2.Name = "chbID2"
        Me.chbID2.Size = New System.Drawing.Size(43, 17)
        Me.chbID2.TabIndex = 54
        Me.chbID2.Tag = "ID2"
        Me.chbID2.Text = "ID2"
        Me.chbID2.UseVisualStyleBackColor = True
        '
        'chbID3
        '
        Me.chbID3.AutoSize = True
        Me.chbID3.Enabled = False
        Me.chbID3.Location = New System.Drawing.Point(6, 204)
        Me.chbID3.Name = "chbID3"
        Me.chbID3.Size = New System.Drawing.Size(43, 17)
        Me.chbID3.TabIndex = 53
        Me.chbID3.Tag = "ID3"
        Me.chbID3.Text = "ID3"
        Me.chbID3.UseVisualStyleBackColor = True
        '
        'chbFingers
        '
        Me.chbFingers.AutoSize = True
        Me.chbFingers.Enabled = False
        Me.chbFingers.Location = New System.Drawing.Point(5, 391)
        Me.chbFingers.Name = "chbFingers"
        Me.chbFingers.Size = New System.Drawing.Size(73, 17)
        Me.chbFingers.TabIndex = 52
        Me.chbFingers.Tag = "Fingers"
        Me.chbFingers.Text = "FINGERS"
        Me.chbFingers.UseVisualStyleBackColor = True
        '
        'chbSiteUserCode
        '
        Me.chbSiteUserCode.AutoSize = True
        Me.chbSiteUserCode.Enabled = False
        Me.chbSiteUserCode.Location = New System.Drawing.Point(5, 135)
        Me.chbSiteUserCode.Name = "chbSiteUserCode"
        Me.chbSiteUserCode.Size = New System.Drawing.Size(100, 17)
        Me.chbSiteUserCode.TabIndex = 51
        Me.chbSiteUserCode.Tag = "Site Code"
        Me.chbSiteUserCode.Text = "Site+User Code"
        Me.chbSiteUserCode.UseVisualStyleBackColor = True
        '
        'chbUserCode
        '
        Me.chbUserCode.AutoSize = True
        Me.chbUserCode.Enabled = False
        Me.chbUserCode.Location = New System.Drawing.Point(208, 414)
        Me.chbUserCode.Name = "chbUserCode"
        Me.chbUserCode.Size = New System.Drawing.Size(175, 17)
        Me.chbUserCode.TabIndex = 50
        Me.chbUserCode.Tag = "User Code"
        Me.chbUserCode.Text = "User Code-NE SE PRIKAZUVA"
        Me.chbUserCode.UseVisualStyleBackColor = True
        Me.chbUserCode.Visible = False
        '
        'chbName
        '
        Me.chbName.AutoSize = True
        Me.chbName.Location = New System.Drawing.Point(6, 20)
        Me.chbName.Name = "chbName"
        Me.chbName.Size = New System.Drawing.Size(48, 17)
        Me.chbName.TabIndex = 49
        Me.chbName.Tag = "User"
        Me.chbName.Text = "User"
        Me.chbName.UseVisualStyleBackColor = True
        '
        'chbID
        '
        Me.chbID.AutoSize = True
        Me.chbID.Enabled = False
        Me.chbID.Location = New System.Drawing.Point(6, 112)
        Me.chbID.Name = "chbID"
        Me.chbID.Size = New System.Drawing.Size(37, 17)
        Me.chbID.TabIndex = 48
        Me.chbID.Tag = "ID"
        Me.chbID.Text = "ID"
        Me.chbID.UseVisualStyleBackColor = True
        '
        'chbKey_Code
        '
        Me.chbKey_Code.AutoSize = True
        Me.chbKey_Code.Enabled = False
        Me.chbKey_Code.Location = New System.Drawing.Point(5, 319)
        Me.chbKey_Code.Name = "chbKey_Code"
        Me.chbKey_Code.Size = New System.Drawing.Size(72, 17)
        Me.chbKey_Code.TabIndex = 47
        Me.chbKey_Code.Tag = "Key Code"
        Me.chbKey_Code.Text = "Key Code"
        Me.chbKey_Code.UseVisualStyleBackColor = True
        '
        'chbDepartment
        '
        Me.chbDepartment.AutoSize = True
        Me.chbDepartment.Location = New System.Drawing.Point(6, 43)
        Me.chbDepartment.Name = "chbDepartment"
        Me.chbDepartment.Size = New System.Drawing.Size(81, 17)
        Me.chbDepartment.TabIndex = 46
        Me.chbDepartment.Tag = "Department"
        Me.chbDepartment.Text = "Department"
        Me.chbDepartment.UseVisualStyleBackColor = True
        '
        'chbAccessLevel
        '
        Me.chbAccessLevel.AutoSize = True
        Me.chbAccessLevel.Location = New System.Drawing.Point(6, 66)
        Me.chbAccessLevel.Name = "chbAccessLevel"
        Me.chbAccessLevel.Size = New System.Drawing.Size(90, 17)
        Me.chbAccessLevel.TabIndex = 45
        Me.chbAccessLevel.Tag = "Access Level"
        Me.chbAccessLevel.Text = "Access Level"
        Me.chbAccessLevel.UseVisualStyleBackColor = True
        '
        'chbWorkgroup
        '
        Me.chbWorkgroup.AutoSize = True
        Me.chbWorkgroup.Location = New System.Drawing.Point(6, 89)
        Me.chbWorkgroup.Name = "chbWorkgroup"
        Me.chbWorkgroup.Size = New System.Drawing.Size(79, 17)
        Me.chbWorkgroup.TabIndex = 44
        Me.chbWorkgroup.Tag = "Workgroup"
        Me.chbWorkgroup.Text = "Workgroup"
        Me.chbWorkgroup.UseVisualStyleBackColor = True
        '
        'chbStart
        '
        Me.chbStart.AutoSize = True
        Me.chbStart.Enabled = False
        Me.chbStart.Location = New System.Drawing.Point(6, 342)
        Me.chbStart.Name = "chbStart"
        Me.chbStart.Size = New System.Drawing.Size(75, 17)
        Me.chbStart.TabIndex = 43
        Me.chbStart.Tag = "Valid From"
        Me.chbStart.Text = "Valid From"
        Me.chbStart.UseVisualStyleBackColor = True
        '
        'chbStop
        '
        Me.chbStop.AutoSize = True
        Me.chbStop.Enabled = False
        Me.chbStop.Location = New System.Drawing.Point(6, 365)
        Me.chbStop.Name = "chbStop"
        Me.chbStop.Size = New System.Drawing.Size(73, 17)
        Me.chbStop.TabIndex = 42
        Me.chbStop.Tag = "Valid Until"
        Me.chbStop.Text = "Valid Until"
        Me.chbStop.UseVisualStyleBackColor = True
        '
        'chbDetail1
        '
        Me.chbDetail1.AutoSize = True
        Me.chbDetail1.Enabled = False
        Me.chbDetail1.Location = New System.Drawing.Point(208, 20)
        Me.chbDetail1.Name = "chbDetail1"
        Me.chbDetail1.Size = New System.Drawing.Size(86, 17)
        Me.chbDetail1.TabIndex = 41
        Me.chbDetail1.Tag = "Employee ID"
        Me.chbDetail1.Text = "Employee ID"
        Me.chbDetail1.UseVisualStyleBackColor = True
        '
        'chbDetail2
        '
        Me.chbDetail2.AutoSize = True
        Me.chbDetail2.Enabled = False
        Me.chbDetail2.Location = New System.Drawing.Point(208, 43)
        Me.chbDetail2.Name = "chbDetail2"
        Me.chbDetail2.Size = New System.Drawing.Size(62, 17)
        Me.chbDetail2.TabIndex = 40
        Me.chbDetail2.Tag = "Job Title"
        Me.chbDetail2.Text = "Job title"
        Me.chbDetail2.UseVisualStyleBackColor = True
        '
        'chbDetail3
        '
        Me.chbDetail3.AutoSize = True
        Me.chbDetail3.Enabled = False
        Me.chbDetail3.Location = New System.Drawing.Point(208, 67)
        Me.chbDetail3.Name = "chbDetail3"
        Me.chbDetail3.Size = New System.Drawing.Size(79, 17)
        Me.chbDetail3.TabIndex = 39
        Me.chbDetail3.Tag = "Work Email"
        Me.chbDetail3.Text = "Work email"
        Me.chbDetail3.UseVisualStyleBackColor = True
        '
        'chbDetail4
        '
        Me.chbDetail4.AutoSize = True
        Me.chbDetail4.Enabled = False
        Me.chbDetail4.Location = New System.Drawing.Point(207, 90)
        Me.chbDetail4.Name = "chbDetail4"
        Me.chbDetail4.Size = New System.Drawing.Size(85, 17)
        Me.chbDetail4.TabIndex = 38
        Me.chbDetail4.Tag = "Work Phone"
        Me.chbDetail4.Text = "Work phone"
        Me.chbDetail4.UseVisualStyleBackColor = True
        '
        'chbDetail5
        '
        Me.chbDetail5.AutoSize = True
        Me.chbDetail5.Enabled = False
        Me.chbDetail5.Location = New System.Drawing.Point(208, 112)
        Me.chbDetail5.Name = "chbDetail5"
        Me.chbDetail5.Size = New System.Drawing.Size(85, 17)
        Me.chbDetail5.TabIndex = 37
        Me.chbDetail5.Tag = "Work Mobile"
        Me.chbDetail5.Text = "Work mobile"
        Me.chbDetail5.UseVisualStyleBackColor = True
        '
        'chbDetail6
        '
        Me.chbDetail6.AutoSize = True
        Me.chbDetail6.Enabled = False
        Me.chbDetail6.Location = New System.Drawing.Point(208, 135)
        Me.chbDetail6.Name = "chbDetail6"
        Me.chbDetail6.Size = New System.Drawing.Size(72, 17)
        Me.chbDetail6.TabIndex = 36
        Me.chbDetail6.Tag = "Work Fax"
        Me.chbDetail6.Text = "Work Fax"
        Me.chbDetail6.UseVisualStyleBackColor = True
        '
        'chbDetail7
        '
        Me.chbDetail7.AutoSize = True
        Me.chbDetail7.Enabled = False
        Me.chbDetail7.Location = New System.Drawing.Point(208, 158)
        Me.chbDetail7.Name = "chbDetail7"
        Me.chbDetail7.Size = New System.Drawing.Size(93, 17)
        Me.chbDetail7.TabIndex = 35
        Me.chbDetail7.Tag = "Work Address"
        Me.chbDetail7.Text = "Work Address"
        Me.chbDetail7.UseVisualStyleBackColor = True
        '
        'chbDetail8
        '
        Me.chbDetail8.AutoSize = True
        Me.chbDetail8.Enabled = False
        Me.chbDetail8.Location = New System.Drawing.Point(208, 181)
        Me.chbDetail8.Name = "chbDetail8"
        Me.chbDetail8.Size = New System.Drawing.Size(85, 17)
        Me.chbDetail8.TabIndex = 34
        Me.chbDetail8.Tag = "Blood Group"
        Me.chbDetail8.Text = "Blood Group"
        Me.chbDetail8.UseVisualStyleBackColor = True
        '
        'chbDetail9
        '
        Me.chbDetail9.AutoSize = True
        Me.chbDetail9.Enabled = False
        Me.chbDetail9.Location = New System.Drawing.Point(208, 204)
        Me.chbDetail9.Name = "chbDetail9"
        Me.chbDetail9.Size = New System.Drawing.Size(94, 17)
        Me.chbDetail9.TabIndex = 33
        Me.chbDetail9.Tag = "Personal Email"
        Me.chbDetail9.Text = "Personal email"
        Me.chbDetail9.UseVisualStyleBackColor = True
        '
        'chbDetail10
        '
        Me.chbDetail10.AutoSize = True
        Me.chbDetail10.Enabled = False
        Me.chbDetail10.Location = New System.Drawing.Point(208, 227)
        Me.chbDetail10.Name = "chbDetail10"
        Me.chbDetail10.Size = New System.Drawing.Size(87, 17)
        Me.chbDetail10.TabIndex = 32
        Me.chbDetail10.Tag = "Home Phone"
        Me.chbDetail10.Text = "Home phone"
        Me.chbDetail10.UseVisualStyleBackColor = True
        '
        'chbDetail11
        '
        Me.chbDetail11.AutoSize = True
        Me.chbDetail11.Enabled = False
        Me.chbDetail11.Location = New System.Drawing.Point(208, 250)
        Me.chbDetail11.Name = "chbDetail11"
        Me.chbDetail11.Size = New System.Drawing.Size(92, 17)
        Me.chbDetail11.TabIndex = 31
        Me.chbDetail11.Tag = "Private Mobile"
        Me.chbDetail11.Text = "Private mobile"
        Me.chbDetail11.UseVisualStyleBackColor = True
        '
        'chbDetail12
        '
        Me.chbDetail12.AutoSize = True
        Me.chbDetail12.Enabled = False
        Me.chbDetail12.Location = New System.Drawing.Point(208, 273)
        Me.chbDetail12.Name = "chbDetail12"
        Me.chbDetail12.Size = New System.Drawing.Size(94, 17)
        Me.chbDetail12.TabIndex = 30
        Me.chbDetail12.Tag = "Home Address"
        Me.chbDetail12.Text = "Home address"
        Me.chbDetail12.UseVisualStyleBackColor = True
        '
        'chbDetail13
        '
        Me.chbDetail13.AutoSize = True
        Me.chbDetail13.Enabled = False
        Me.chbDetail13.Location = New System.Drawing.Point(208, 296)
        Me.chbDetail13.Name = "chbDetail13"
        Me.chbDetail13.Size = New System.Drawing.Size(62, 17)
        Me.chbDetail13.TabIndex = 29
        Me.chbDetail13.Tag = "Detail 1"
        Me.chbDetail13.Text = "Detail 1"
        Me.chbDetail13.UseVisualStyleBackColor = True
        '
        'chbDetail14
        '
        Me.chbDetail14.AutoSize = True
        Me.chbDetail14.Enabled = False
        Me.chbDetail14.Location = New System.Drawing.Point(208, 319)
        Me.chbDetail14.Name = "chbDetail14"
        Me.chbDetail14.Size = New System.Drawing.Size(62, 17)
        Me.chbDetail14.TabIndex = 28
        Me.chbDetail14.Tag = "Detail 2"
        Me.chbDetail14.Text = "Detail 2"
        Me.chbDetail14.UseVisualStyleBackColor = True
        '
        'chbDetail15
        '
        Me.chbDetail15.AutoSize = True
        Me.chbDetail15.Enabled = False
        Me.chbDetail15.Location = New System.Drawing.Point(208, 343)
        Me.chbDetail15.Name = "chbDetail15"
        Me.chbDetail15.Size = New System.Drawing.Size(62, 17)
        Me.chbDetail15.TabIndex = 27
        Me.chbDetail15.Tag = "Detail 3"
        Me.chbDetail15.Text = "Detail 3"
        Me.chbDetail15.UseVisualStyleBackColor = True
        '
        'chbDetail16
        '
        Me.chbDetail16.AutoSize = True
        Me.chbDetail16.Enabled = False
        Me.chbDetail16.Location = New System.Drawing.Point(208, 367)
        Me.chbDetail16.Name = "chbDetail16"
        Me.chbDetail16.Size = New System.Drawing.Size(62, 17)
        Me.chbDetail16.TabIndex = 26
        Me.chbDetail16.Tag = "Detail 4"
        Me.chbDetail16.Text = "Detail 4"
        Me.chbDetail16.UseVisualStyleBackColor = True
        '
        'chbDetail17
        '
        Me.chbDetail17.AutoSize = True
        Me.chbDetail17.Enabled = False
        Me.chbDetail17.Location = New System.Drawing.Point(208, 391)
        Me.chbDetail17.Name = "chbDetail17"
        Me.chbDetail17.Size = New System.Drawing.Size(62, 17)
        Me.chbDetail17.TabIndex = 23
        Me.chbDetail17.Tag = "Detail 5"
        Me.chbDetail17.Text = "Detail 5"
        Me.chbDetail17.UseVisualStyleBackColor = True
        '
        'dgvUsers
        '
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvUsers.Location = New System.Drawing.Point(424, 22)
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.ReadOnly = True
        Me.dgvUsers.RowHeadersVisible = False
        Me.dgvUsers.Size = New System.Drawing.Size(393, 409)
        Me.dgvUsers.TabIndex = 2
        '
        'dgvDepartments
        '
        Me.dgvDepartments.AllowUserToAddRows = False
        Me.dgvDepartments.AllowUserToDeleteRows = False
        Me.dgvDepartments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvDepartments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDepartments.Location = New System.Drawing.Point(13, 470)
        Me.dgvDepartments.Name = "dgvDepartments"
        Me.dgvDepartments.ReadOnly = True
        Me.dgvDepartments.RowHeadersVisible = False
        Me.dgvDepartments.Size = New System.Drawing.Size(259, 157)
        Me.dgvDepartments.TabIndex = 3
        '
        'dgvWorkgroups
        '
        Me.dgvWorkgroups.AllowUserToAddRows = False
        Me.dgvWorkgroups.AllowUserToDeleteRows = False
        Me.dgvWorkgroups.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvWorkgroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWorkgroups.Location = New System.Drawing.Point(557, 470)
        Me.dgvWorkgroups.Name = "dgvWorkgroups"
        Me.dgvWorkgroups.ReadOnly = True
        Me.dgvWorkgroups.RowHeadersVisible = False
        Me.dgvWorkgroups.Size = New System.Drawing.Size(259, 157)
        Me.dgvWorkgroups.TabIndex = 4
        '
        'dgvAccessLevels
        '
        Me.dgvAccessLevels.AllowUserToAddRows = False
        Me.dgvAccessLevels.AllowUserToDeleteRows = False
        Me.dgvAccessLevels.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvAccessLevels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAccessLevels.Location = New System.Drawing.Point(285, 470)
        Me.dgvAccessLevels.Name = "dgvAccessLevels"
        Me.dgvAccessLevels.ReadOnly = True
        Me.dgvAccessLevels.RowHeadersVisible = False
        Me.dgvAccessLevels.Size = New System.Drawing.Size(259, 157)
        Me.dgvAccessLevels.TabIndex = 5
        '
        'btnCheckData
        '
        Me.btnCheckData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckData.Location = New System.Drawing.Point(209, 10)
        Me.btnCheckData.Name = "btnCheckData"
        Me.btnCheckData.Size = New System.Drawing.Size(140, 40)
        Me.btnCheckData.TabIndex = 6
        Me.btnCheckData.Text = "Check Data"
        Me.btnCheckData.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Enabled = False
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.Location = New System.Drawing.Point(415, 10)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(140, 40)
        Me.btnImport.TabIndex = 10
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'pbUsers
        '
        Me.pbUsers.Location = New System.Drawing.Point(424, 437)
        Me.pbUsers.Name = "pbUsers"
        Me.pbUsers.Size = New System.Drawing.Size(393, 23)
        Me.pbUsers.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(364, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = ">>>"
        '
        'gbButtons
        '
        Me.gbButtons.Controls.Add(Me.btnReset)
        Me.gbButtons.Controls.Add(Me.btnCheckData)
        Me.gbButtons.Controls.Add(Me.Label1)
        Me.gbButtons.Controls.Add(Me.btnImport)
        Me.gbButtons.Location = New System.Drawing.Point(63, 633)
        Me.gbButtons.Name = "gbButtons"
        Me.gbButtons.Size = New System.Drawing.Size(753, 55)
        Me.gbButtons.TabIndex = 13
        Me.gbButtons.TabStop = False
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(618, 19)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 23)
        Me.btnReset.TabIndex = 13
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'tabImport
        '
        Me.tabImport.Controls.Add(Me.tabSelection)
        Me.tabImport.Controls.Add(Me.tabDefaults)
        Me.tabImport.Location = New System.Drawing.Point(11, 2)
        Me.tabImport.Name = "tabImport"
        Me.tabImport.SelectedIndex = 0
        Me.tabImport.Size = New System.Drawing.Size(407, 462)
        Me.tabImport.TabIndex = 14
        '
        'tabSelection
        '
        Me.tabSelection.Controls.Add(Me.gbSelection)
        Me.tabSelection.Location = New System.Drawing.Point(4, 22)
        Me.tabSelection.Name = "tabSelection"
        Me.tabSelection.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSelection.Size = New System.Drawing.Size(399, 436)
        Me.tabSelection.TabIndex = 0
        Me.tabSelection.Text = "Import Selection"
        Me.tabSelection.UseVisualStyleBackColor = True
        '
        'tabDefaults
        '
        Me.tabDefaults.Controls.Add(Me.gbDefaults)
        Me.tabDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabDefaults.Name = "tabDefaults"
        Me.tabDefaults.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDefaults.Size = New System.Drawing.Size(399, 436)
        Me.tabDefaults.TabIndex = 1
        Me.tabDefaults.Text = "Defaults"
        Me.tabDefaults.UseVisualStyleBackColor = True
        '
        'gbDefaults
        '
        Me.gbDefaults.Controls.Add(Me.gbAutoID)
        Me.gbDefaults.Controls.Add(Me.lblDefaultsDescription)
        Me.gbDefaults.Controls.Add(Me.lblID)
        Me.gbDefaults.Controls.Add(Me.dtpEnd)
        Me.gbDefaults.Controls.Add(Me.cbDepartment)
        Me.gbDefaults.Controls.Add(Me.lblValidUntil)
        Me.gbDefaults.Controls.Add(Me.lblDepartment)
        Me.gbDefaults.Controls.Add(Me.dtpStart)
        Me.gbDefaults.Controls.Add(Me.lblAccessLevel)
        Me.gbDefaults.Controls.Add(Me.lblValidFrom)
        Me.gbDefaults.Controls.Add(Me.cbAccessLevel)
        Me.gbDefaults.Controls.Add(Me.cbWorkgroup)
        Me.gbDefaults.Controls.Add(Me.lblWorkgroup)
        Me.gbDefaults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDefaults.Location = New System.Drawing.Point(3, 3)
        Me.gbDefaults.Name = "gbDefaults"
        Me.gbDefaults.Size = New System.Drawing.Size(393, 430)
        Me.gbDefaults.TabIndex = 13
        Me.gbDefaults.TabStop = False
        '
        'gbAutoID
        '
        Me.gbAutoID.Controls.Add(Me.txtAutoID)
        Me.gbAutoID.Controls.Add(Me.lblStartFrom)
        Me.gbAutoID.Controls.Add(Me.chbAutoAssignID)
        Me.gbAutoID.Location = New System.Drawing.Point(179, 218)
        Me.gbAutoID.Name = "gbAutoID"
        Me.gbAutoID.Size = New System.Drawing.Size(211, 73)
        Me.gbAutoID.TabIndex = 13
        Me.gbAutoID.TabStop = False
        '
        'txtAutoID
        '
        Me.txtAutoID.Location = New System.Drawing.Point(114, 42)
        Me.txtAutoID.Name = "txtAutoID"
        Me.txtAutoID.Size = New System.Drawing.Size(91, 20)
        Me.txtAutoID.TabIndex = 2
        Me.txtAutoID.Text = "100000"
        Me.txtAutoID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStartFrom
        '
        Me.lblStartFrom.AutoSize = True
        Me.lblStartFrom.Location = New System.Drawing.Point(6, 45)
        Me.lblStartFrom.Name = "lblStartFrom"
        Me.lblStartFrom.Size = New System.Drawing.Size(55, 13)
        Me.lblStartFrom.TabIndex = 1
        Me.lblStartFrom.Text = "Start from:"
        '
        'chbAutoAssignID
        '
        Me.chbAutoAssignID.AutoSize = True
        Me.chbAutoAssignID.Location = New System.Drawing.Point(6, 14)
        Me.chbAutoAssignID.Name = "chbAutoAssignID"
        Me.chbAutoAssignID.Size = New System.Drawing.Size(95, 17)
        Me.chbAutoAssignID.TabIndex = 0
        Me.chbAutoAssignID.Text = "Auto assign ID"
        Me.chbAutoAssignID.UseVisualStyleBackColor = True
        '
        'lblDefaultsDescription
        '
        Me.lblDefaultsDescription.AutoSize = True
        Me.lblDefaultsDescription.Location = New System.Drawing.Point(6, 16)
        Me.lblDefaultsDescription.Name = "lblDefaultsDescription"
        Me.lblDefaultsDescription.Size = New System.Drawing.Size(294, 13)
        Me.lblDefaultsDescription.TabIndex = 2
        Me.lblDefaultsDescription.Text = "Choose default values for blank fields in the Excel document."
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(8, 233)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(18, 13)
        Me.lblID.TabIndex = 12
        Me.lblID.Text = "ID"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(179, 192)
        Me.dtpEnd.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.dtpEnd.MinDate = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(211, 20)
        Me.dtpEnd.TabIndex = 11
        Me.dtpEnd.Value = New Date(2010, 1, 1, 0, 0, 0, 0)
        '
        'cbDepartment
        '
        Me.cbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepartment.FormattingEnabled = True
        Me.cbDepartment.Location = New System.Drawing.Point(179, 66)
        Me.cbDepartment.Name = "cbDepartment"
        Me.cbDepartment.Size = New System.Drawing.Size(211, 21)
        Me.cbDepartment.TabIndex = 1
        '
        'lblValidUntil
        '
        Me.lblValidUntil.AutoSize = True
        Me.lblValidUntil.Location = New System.Drawing.Point(6, 198)
        Me.lblValidUntil.Name = "lblValidUntil"
        Me.lblValidUntil.Size = New System.Drawing.Size(54, 13)
        Me.lblValidUntil.TabIndex = 10
        Me.lblValidUntil.Text = "Valid Until"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(6, 69)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(62, 13)
        Me.lblDepartment.TabIndex = 3
        Me.lblDepartment.Text = "Department"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(179, 160)
        Me.dtpStart.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.dtpStart.MinDate = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(211, 20)
        Me.dtpStart.TabIndex = 9
        '
        'lblAccessLevel
        '
        Me.lblAccessLevel.AutoSize = True
        Me.lblAccessLevel.Location = New System.Drawing.Point(6, 100)
        Me.lblAccessLevel.Name = "lblAccessLevel"
        Me.lblAccessLevel.Size = New System.Drawing.Size(71, 13)
        Me.lblAccessLevel.TabIndex = 4
        Me.lblAccessLevel.Text = "Access Level"
        '
        'lblValidFrom
        '
        Me.lblValidFrom.AutoSize = True
        Me.lblValidFrom.Location = New System.Drawing.Point(8, 166)
        Me.lblValidFrom.Name = "lblValidFrom"
        Me.lblValidFrom.Size = New System.Drawing.Size(56, 13)
        Me.lblValidFrom.TabIndex = 8
        Me.lblValidFrom.Text = "Valid From"
        '
        'cbAccessLevel
        '
        Me.cbAccessLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAccessLevel.FormattingEnabled = True
        Me.cbAccessLevel.Location = New System.Drawing.Point(179, 97)
        Me.cbAccessLevel.Name = "cbAccessLevel"
        Me.cbAccessLevel.Size = New System.Drawing.Size(211, 21)
        Me.cbAccessLevel.TabIndex = 5
        '
        'cbWorkgroup
        '
        Me.cbWorkgroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWorkgroup.FormattingEnabled = True
        Me.cbWorkgroup.Location = New System.Drawing.Point(179, 129)
        Me.cbWorkgroup.Name = "cbWorkgroup"
        Me.cbWorkgroup.Size = New System.Drawing.Size(211, 21)
        Me.cbWorkgroup.TabIndex = 7
        '
        'lblWorkgroup
        '
        Me.lblWorkgroup.AutoSize = True
        Me.lblWorkgroup.Location = New System.Drawing.Point(6, 132)
        Me.lblWorkgroup.Name = "lblWorkgroup"
        Me.lblWorkgroup.Size = New System.Drawing.Size(60, 13)
        Me.lblWorkgroup.TabIndex = 6
        Me.lblWorkgroup.Text = "Workgroup"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(13, 651)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 163
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(824, 691)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.tabImport)
        Me.Controls.Add(Me.gbButtons)
        Me.Controls.Add(Me.pbUsers)
        Me.Controls.Add(Me.dgvAccessLevels)
        Me.Controls.Add(Me.dgvWorkgroups)
        Me.Controls.Add(Me.dgvDepartments)
        Me.Controls.Add(Me.dgvUsers)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(16, 660)
        Me.Name = "frmImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import"
        Me.gbSelection.ResumeLayout(False)
        Me.gbSelection.PerformLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDepartments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvWorkgroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAccessLevels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbButtons.ResumeLayout(False)
        Me.gbButtons.PerformLayout()
        Me.tabImport.ResumeLayout(False)
        Me.tabSelection.ResumeLayout(False)
        Me.tabDefaults.ResumeLayout(False)
        Me.gbDefaults.ResumeLayout(False)
        Me.gbDefaults.PerformLayout()
        Me.gbAutoID.ResumeLayout(False)
        Me.gbAutoID.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
