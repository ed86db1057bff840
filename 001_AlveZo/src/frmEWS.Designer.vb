Partial Class frmEWS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEWS))
        Me.btnChange = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbLocal = New System.Windows.Forms.GroupBox()
        Me.lblLocalTZID = New System.Windows.Forms.Label()
        Me.lblLocalTZTime = New System.Windows.Forms.Label()
        Me.lblLocalTZEndDate = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblLocalTZStartDate = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblLocalTZSupportDST = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblLocalTZDaylightName = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.gbControllerTimeZone = New System.Windows.Forms.GroupBox()
        Me.cboTZID = New System.Windows.Forms.ComboBox()
        Me.lblTZTime = New System.Windows.Forms.Label()
        Me.lblTZEndDate = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblTZStartDate = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblTZSupportDST = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblTZDaylightName = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtSerial = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.cbSite = New System.Windows.Forms.ComboBox()
        Me.lblSite = New System.Windows.Forms.Label()
        Me.tabEWS = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.cbPortal = New System.Windows.Forms.ComboBox()
        Me.lblPortal = New System.Windows.Forms.Label()
        Me.tabTZ = New System.Windows.Forms.TabPage()
        Me.dgvTZ = New System.Windows.Forms.DataGridView()
        Me.Zone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TZName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Holiday = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Monday = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Tuesday = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Wednesday = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Thursday = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Friday = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Saturday = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Sunday = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tabHolidays = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvHR = New System.Windows.Forms.DataGridView()
        Me.colHRRedBr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEnableHR = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colHRName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHRRepeat = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblHR = New System.Windows.Forms.Label()
        Me.dgvHolidays = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tabAdvanced = New System.Windows.Forms.TabPage()
        Me.tlpAdvanced = New System.Windows.Forms.TableLayoutPanel()
        Me.lblUserMemory = New System.Windows.Forms.Label()
        Me.chkGlobalFire = New System.Windows.Forms.CheckBox()
        Me.cbRatio = New System.Windows.Forms.ComboBox()
        Me.lblMantrap = New System.Windows.Forms.Label()
        Me.chkDisable_Communication = New System.Windows.Forms.CheckBox()
        Me.btnChangeRatio = New System.Windows.Forms.Button()
        Me.cbRecycle = New System.Windows.Forms.CheckBox()
        Me.flpMantrapDoors = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbD1 = New System.Windows.Forms.CheckBox()
        Me.cbD8 = New System.Windows.Forms.CheckBox()
        Me.cbD7 = New System.Windows.Forms.CheckBox()
        Me.cbD6 = New System.Windows.Forms.CheckBox()
        Me.cbD5 = New System.Windows.Forms.CheckBox()
        Me.cbD4 = New System.Windows.Forms.CheckBox()
        Me.cbD3 = New System.Windows.Forms.CheckBox()
        Me.cbD2 = New System.Windows.Forms.CheckBox()
        Me.lblDisplayLanguage = New System.Windows.Forms.Label()
        Me.ComboDisplayLanguage = New System.Windows.Forms.ComboBox()
        Me.tabAPB = New System.Windows.Forms.TabPage()
        Me.lblGAPBInfo = New System.Windows.Forms.Label()
        Me.gbAPB2 = New System.Windows.Forms.GroupBox()
        Me.groupAPB2 = New System.Windows.Forms.GroupBox()
        Me.cbAPB22 = New System.Windows.Forms.CheckBox()
        Me.cbAPB21 = New System.Windows.Forms.CheckBox()
        Me.cbAPB23 = New System.Windows.Forms.CheckBox()
        Me.cbAPB24 = New System.Windows.Forms.CheckBox()
        Me.cbAPB25 = New System.Windows.Forms.CheckBox()
        Me.cbAPB26 = New System.Windows.Forms.CheckBox()
        Me.cbAPB27 = New System.Windows.Forms.CheckBox()
        Me.cbAPB28 = New System.Windows.Forms.CheckBox()
        Me.cbResetAPBonPower2 = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.groupAPB_FI2 = New System.Windows.Forms.GroupBox()
        Me.cbAPB2FI2 = New System.Windows.Forms.CheckBox()
        Me.cbAPB2FI1 = New System.Windows.Forms.CheckBox()
        Me.cbAPB2FI3 = New System.Windows.Forms.CheckBox()
        Me.cbAPB2FI4 = New System.Windows.Forms.CheckBox()
        Me.cbAPB2FI5 = New System.Windows.Forms.CheckBox()
        Me.cbAPB2FI6 = New System.Windows.Forms.CheckBox()
        Me.cbAPB2FI7 = New System.Windows.Forms.CheckBox()
        Me.cbAPB2FI8 = New System.Windows.Forms.CheckBox()
        Me.txtTimeout2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.groupEntry2 = New System.Windows.Forms.GroupBox()
        Me.cbEntry22 = New System.Windows.Forms.CheckBox()
        Me.cbEntry21 = New System.Windows.Forms.CheckBox()
        Me.cbEntry23 = New System.Windows.Forms.CheckBox()
        Me.cbEntry24 = New System.Windows.Forms.CheckBox()
        Me.cbEntry25 = New System.Windows.Forms.CheckBox()
        Me.cbEntry26 = New System.Windows.Forms.CheckBox()
        Me.cbEntry27 = New System.Windows.Forms.CheckBox()
        Me.cbEntry28 = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.dtpResetTme2 = New System.Windows.Forms.DateTimePicker()
        Me.gbAPB1 = New System.Windows.Forms.GroupBox()
        Me.groupAPB1 = New System.Windows.Forms.GroupBox()
        Me.cbAPB12 = New System.Windows.Forms.CheckBox()
        Me.cbAPB11 = New System.Windows.Forms.CheckBox()
        Me.cbAPB13 = New System.Windows.Forms.CheckBox()
        Me.cbAPB14 = New System.Windows.Forms.CheckBox()
        Me.cbAPB15 = New System.Windows.Forms.CheckBox()
        Me.cbAPB16 = New System.Windows.Forms.CheckBox()
        Me.cbAPB17 = New System.Windows.Forms.CheckBox()
        Me.cbAPB18 = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cbResetAPBonPower1 = New System.Windows.Forms.CheckBox()
        Me.txtTimeout1 = New System.Windows.Forms.TextBox()
        Me.groupEntry1 = New System.Windows.Forms.GroupBox()
        Me.cbEntry12 = New System.Windows.Forms.CheckBox()
        Me.cbEntry11 = New System.Windows.Forms.CheckBox()
        Me.cbEntry13 = New System.Windows.Forms.CheckBox()
        Me.cbEntry14 = New System.Windows.Forms.CheckBox()
        Me.cbEntry15 = New System.Windows.Forms.CheckBox()
        Me.cbEntry16 = New System.Windows.Forms.CheckBox()
        Me.cbEntry17 = New System.Windows.Forms.CheckBox()
        Me.cbEntry18 = New System.Windows.Forms.CheckBox()
        Me.groupAPB_FI1 = New System.Windows.Forms.GroupBox()
        Me.cbAPB1FI2 = New System.Windows.Forms.CheckBox()
        Me.cbAPB1FI1 = New System.Windows.Forms.CheckBox()
        Me.cbAPB1FI3 = New System.Windows.Forms.CheckBox()
        Me.cbAPB1FI4 = New System.Windows.Forms.CheckBox()
        Me.cbAPB1FI5 = New System.Windows.Forms.CheckBox()
        Me.cbAPB1FI6 = New System.Windows.Forms.CheckBox()
        Me.cbAPB1FI7 = New System.Windows.Forms.CheckBox()
        Me.cbAPB1FI8 = New System.Windows.Forms.CheckBox()
        Me.dtpResetTme1 = New System.Windows.Forms.DateTimePicker()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tabFloors = New System.Windows.Forms.TabPage()
        Me.tlpFloors = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblFloor25to32 = New System.Windows.Forms.Label()
        Me.lblFloor17to24 = New System.Windows.Forms.Label()
        Me.lblFloor9to16 = New System.Windows.Forms.Label()
        Me.dgvFloors = New System.Windows.Forms.DataGridView()
        Me.colUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOutput = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFloorName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblLiftNotAvailable = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkLift = New System.Windows.Forms.CheckBox()
        Me.lblLiftRelayTime = New System.Windows.Forms.Label()
        Me.lblIOBoardsAddressSetting = New System.Windows.Forms.Label()
        Me.lblFloor1to8 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tabCounter = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.comboCounterDisplay = New System.Windows.Forms.ComboBox()
        Me.checkCounterDisplay = New System.Windows.Forms.CheckBox()
        Me.comboCounter1to0OutputAction = New System.Windows.Forms.ComboBox()
        Me.lblCounter1to0OutputAction = New System.Windows.Forms.Label()
        Me.comboCounter0to1OutputAction = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.checkCounterCountUsersWithAPB = New System.Windows.Forms.CheckBox()
        Me.checkCounterCountUsersWithoutAPB = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.checkCounterBlockUsersWithAPB = New System.Windows.Forms.CheckBox()
        Me.checkCounterBlockUsersWithoutAPB = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.checkCounterTresholdRelay1 = New System.Windows.Forms.CheckBox()
        Me.checkCounterTresholdRelay2 = New System.Windows.Forms.CheckBox()
        Me.lblCounterTreshold = New System.Windows.Forms.Label()
        Me.flpCounterResetByInput = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbCounterResetByInput1 = New System.Windows.Forms.RadioButton()
        Me.rbCounterResetByInput2 = New System.Windows.Forms.RadioButton()
        Me.lblCounterResetDays = New System.Windows.Forms.Label()
        Me.dtpCounterResetTime = New System.Windows.Forms.DateTimePicker()
        Me.lblCounterResetTime = New System.Windows.Forms.Label()
        Me.flpCounterResetDays = New System.Windows.Forms.FlowLayoutPanel()
        Me.checkCounterResetDay1 = New System.Windows.Forms.CheckBox()
        Me.checkCounterResetDay2 = New System.Windows.Forms.CheckBox()
        Me.checkCounterResetDay3 = New System.Windows.Forms.CheckBox()
        Me.checkCounterResetDay4 = New System.Windows.Forms.CheckBox()
        Me.checkCounterResetDay5 = New System.Windows.Forms.CheckBox()
        Me.checkCounterResetDay6 = New System.Windows.Forms.CheckBox()
        Me.checkCounterResetDay7 = New System.Windows.Forms.CheckBox()
        Me.checkCounterResetDay8 = New System.Windows.Forms.CheckBox()
        Me.txtCounterTreshold = New System.Windows.Forms.TextBox()
        Me.lblCounterBlockReader1 = New System.Windows.Forms.Label()
        Me.lblCountUsers = New System.Windows.Forms.Label()
        Me.lblCounter0to1OutputAction = New System.Windows.Forms.Label()
        Me.checkCounterResetByInput = New System.Windows.Forms.CheckBox()
        Me.lblCounterTresholdRelay = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbLocal.SuspendLayout()
        Me.gbControllerTimeZone.SuspendLayout()
        Me.tabEWS.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.tabTZ.SuspendLayout()
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHolidays.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dgvHR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHolidays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAdvanced.SuspendLayout()
        Me.tlpAdvanced.SuspendLayout()
        Me.flpMantrapDoors.SuspendLayout()
        Me.tabAPB.SuspendLayout()
        Me.gbAPB2.SuspendLayout()
        Me.groupAPB2.SuspendLayout()
        Me.groupAPB_FI2.SuspendLayout()
        Me.groupEntry2.SuspendLayout()
        Me.gbAPB1.SuspendLayout()
        Me.groupAPB1.SuspendLayout()
        Me.groupEntry1.SuspendLayout()
        Me.groupAPB_FI1.SuspendLayout()
        Me.tabFloors.SuspendLayout()
        Me.tlpFloors.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFloors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCounter.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.flpCounterResetByInput.SuspendLayout()
        Me.flpCounterResetDays.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnChange
        '
        Me.btnChange.AutoSize = True
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChange.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(609, 555)
        Me.btnChange.Margin = New System.Windows.Forms.Padding(4)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(112, 44)
        Me.btnChange.TabIndex = 1
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(238, 8)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(430, 22)
        Me.txtName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 38)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Serial number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Location = New System.Drawing.Point(3, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(78, 21)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Time Zone"
        '
        'gbLocal
        '
        Me.gbLocal.BackColor = System.Drawing.SystemColors.Control
        Me.gbLocal.Controls.Add(Me.lblLocalTZID)
        Me.gbLocal.Controls.Add(Me.lblLocalTZTime)
        Me.gbLocal.Controls.Add(Me.lblLocalTZEndDate)
        Me.gbLocal.Controls.Add(Me.Label11)
        Me.gbLocal.Controls.Add(Me.Label10)
        Me.gbLocal.Controls.Add(Me.Label9)
        Me.gbLocal.Controls.Add(Me.lblLocalTZStartDate)
        Me.gbLocal.Controls.Add(Me.Label7)
        Me.gbLocal.Controls.Add(Me.lblLocalTZSupportDST)
        Me.gbLocal.Controls.Add(Me.Label6)
        Me.gbLocal.Controls.Add(Me.lblLocalTZDaylightName)
        Me.gbLocal.Controls.Add(Me.Label33)
        Me.gbLocal.Controls.Add(Me.Label3)
        Me.gbLocal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbLocal.Location = New System.Drawing.Point(10, 323)
        Me.gbLocal.Name = "gbLocal"
        Me.gbLocal.Size = New System.Drawing.Size(733, 131)
        Me.gbLocal.TabIndex = 9
        Me.gbLocal.TabStop = False
        Me.gbLocal.Text = "Local time zone (This PC)"
        '
        'lblLocalTZID
        '
        Me.lblLocalTZID.AutoSize = True
        Me.lblLocalTZID.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalTZID.Location = New System.Drawing.Point(233, 23)
        Me.lblLocalTZID.Name = "lblLocalTZID"
        Me.lblLocalTZID.Size = New System.Drawing.Size(12, 16)
        Me.lblLocalTZID.TabIndex = 46
        Me.lblLocalTZID.Text = "-"
        '
        'lblLocalTZTime
        '
        Me.lblLocalTZTime.AutoSize = True
        Me.lblLocalTZTime.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalTZTime.Location = New System.Drawing.Point(233, 83)
        Me.lblLocalTZTime.Name = "lblLocalTZTime"
        Me.lblLocalTZTime.Size = New System.Drawing.Size(12, 16)
        Me.lblLocalTZTime.TabIndex = 42
        Me.lblLocalTZTime.Text = "-"
        '
        'lblLocalTZEndDate
        '
        Me.lblLocalTZEndDate.AutoSize = True
        Me.lblLocalTZEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalTZEndDate.Location = New System.Drawing.Point(600, 104)
        Me.lblLocalTZEndDate.Name = "lblLocalTZEndDate"
        Me.lblLocalTZEndDate.Size = New System.Drawing.Size(12, 16)
        Me.lblLocalTZEndDate.TabIndex = 41
        Me.lblLocalTZEndDate.Text = "-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 78)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label11.Size = New System.Drawing.Size(74, 21)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Local time"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(456, 99)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label10.Size = New System.Drawing.Size(69, 21)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "End Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(225, 99)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label9.Size = New System.Drawing.Size(72, 21)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Start Date"
        '
        'lblLocalTZStartDate
        '
        Me.lblLocalTZStartDate.AutoSize = True
        Me.lblLocalTZStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalTZStartDate.Location = New System.Drawing.Point(347, 104)
        Me.lblLocalTZStartDate.Name = "lblLocalTZStartDate"
        Me.lblLocalTZStartDate.Size = New System.Drawing.Size(12, 16)
        Me.lblLocalTZStartDate.TabIndex = 37
        Me.lblLocalTZStartDate.Text = "-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 99)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label7.Size = New System.Drawing.Size(111, 21)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Adjustment rules"
        '
        'lblLocalTZSupportDST
        '
        Me.lblLocalTZSupportDST.AutoSize = True
        Me.lblLocalTZSupportDST.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalTZSupportDST.Location = New System.Drawing.Point(233, 62)
        Me.lblLocalTZSupportDST.Name = "lblLocalTZSupportDST"
        Me.lblLocalTZSupportDST.Size = New System.Drawing.Size(12, 16)
        Me.lblLocalTZSupportDST.TabIndex = 35
        Me.lblLocalTZSupportDST.Text = "-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 57)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label6.Size = New System.Drawing.Size(198, 21)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Supports Daylight Saving Time"
        '
        'lblLocalTZDaylightName
        '
        Me.lblLocalTZDaylightName.AutoSize = True
        Me.lblLocalTZDaylightName.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalTZDaylightName.Location = New System.Drawing.Point(233, 41)
        Me.lblLocalTZDaylightName.Name = "lblLocalTZDaylightName"
        Me.lblLocalTZDaylightName.Size = New System.Drawing.Size(12, 16)
        Me.lblLocalTZDaylightName.TabIndex = 31
        Me.lblLocalTZDaylightName.Text = "-"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(3, 36)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label33.Size = New System.Drawing.Size(102, 21)
        Me.Label33.TabIndex = 30
        Me.Label33.Text = "Daylight Name"
        '
        'gbControllerTimeZone
        '
        Me.gbControllerTimeZone.BackColor = System.Drawing.SystemColors.Control
        Me.gbControllerTimeZone.Controls.Add(Me.cboTZID)
        Me.gbControllerTimeZone.Controls.Add(Me.lblTZTime)
        Me.gbControllerTimeZone.Controls.Add(Me.lblTZEndDate)
        Me.gbControllerTimeZone.Controls.Add(Me.Label13)
        Me.gbControllerTimeZone.Controls.Add(Me.Label14)
        Me.gbControllerTimeZone.Controls.Add(Me.Label15)
        Me.gbControllerTimeZone.Controls.Add(Me.lblTZStartDate)
        Me.gbControllerTimeZone.Controls.Add(Me.Label17)
        Me.gbControllerTimeZone.Controls.Add(Me.lblTZSupportDST)
        Me.gbControllerTimeZone.Controls.Add(Me.Label19)
        Me.gbControllerTimeZone.Controls.Add(Me.lblTZDaylightName)
        Me.gbControllerTimeZone.Controls.Add(Me.Label23)
        Me.gbControllerTimeZone.Controls.Add(Me.Label24)
        Me.gbControllerTimeZone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbControllerTimeZone.Location = New System.Drawing.Point(10, 181)
        Me.gbControllerTimeZone.Name = "gbControllerTimeZone"
        Me.gbControllerTimeZone.Size = New System.Drawing.Size(730, 133)
        Me.gbControllerTimeZone.TabIndex = 8
        Me.gbControllerTimeZone.TabStop = False
        Me.gbControllerTimeZone.Text = "Controller time zone"
        '
        'cboTZID
        '
        Me.cboTZID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTZID.FormattingEnabled = True
        Me.cboTZID.Location = New System.Drawing.Point(228, 16)
        Me.cboTZID.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTZID.MaxDropDownItems = 30
        Me.cboTZID.Name = "cboTZID"
        Me.cboTZID.Size = New System.Drawing.Size(430, 24)
        Me.cboTZID.TabIndex = 0
        '
        'lblTZTime
        '
        Me.lblTZTime.AutoSize = True
        Me.lblTZTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTZTime.Location = New System.Drawing.Point(233, 66)
        Me.lblTZTime.Name = "lblTZTime"
        Me.lblTZTime.Size = New System.Drawing.Size(12, 16)
        Me.lblTZTime.TabIndex = 42
        Me.lblTZTime.Text = "-"
        '
        'lblTZEndDate
        '
        Me.lblTZEndDate.AutoSize = True
        Me.lblTZEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblTZEndDate.Location = New System.Drawing.Point(600, 108)
        Me.lblTZEndDate.Name = "lblTZEndDate"
        Me.lblTZEndDate.Size = New System.Drawing.Size(12, 16)
        Me.lblTZEndDate.TabIndex = 41
        Me.lblTZEndDate.Text = "-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 61)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label13.Size = New System.Drawing.Size(74, 21)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Local time"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(456, 103)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label14.Size = New System.Drawing.Size(69, 21)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "End Date"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(225, 103)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label15.Size = New System.Drawing.Size(72, 21)
        Me.Label15.TabIndex = 38
        Me.Label15.Text = "Start Date"
        '
        'lblTZStartDate
        '
        Me.lblTZStartDate.AutoSize = True
        Me.lblTZStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblTZStartDate.Location = New System.Drawing.Point(347, 108)
        Me.lblTZStartDate.Name = "lblTZStartDate"
        Me.lblTZStartDate.Size = New System.Drawing.Size(12, 16)
        Me.lblTZStartDate.TabIndex = 37
        Me.lblTZStartDate.Text = "-"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 103)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label17.Size = New System.Drawing.Size(111, 21)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "Adjustment rules"
        '
        'lblTZSupportDST
        '
        Me.lblTZSupportDST.AutoSize = True
        Me.lblTZSupportDST.BackColor = System.Drawing.Color.Transparent
        Me.lblTZSupportDST.Location = New System.Drawing.Point(233, 87)
        Me.lblTZSupportDST.Name = "lblTZSupportDST"
        Me.lblTZSupportDST.Size = New System.Drawing.Size(12, 16)
        Me.lblTZSupportDST.TabIndex = 35
        Me.lblTZSupportDST.Text = "-"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 82)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label19.Size = New System.Drawing.Size(198, 21)
        Me.Label19.TabIndex = 34
        Me.Label19.Text = "Supports Daylight Saving Time"
        '
        'lblTZDaylightName
        '
        Me.lblTZDaylightName.AutoSize = True
        Me.lblTZDaylightName.BackColor = System.Drawing.Color.Transparent
        Me.lblTZDaylightName.Location = New System.Drawing.Point(233, 44)
        Me.lblTZDaylightName.Name = "lblTZDaylightName"
        Me.lblTZDaylightName.Size = New System.Drawing.Size(12, 16)
        Me.lblTZDaylightName.TabIndex = 31
        Me.lblTZDaylightName.Text = "-"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(3, 39)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label23.Size = New System.Drawing.Size(102, 21)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "Daylight Name"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label24.Location = New System.Drawing.Point(3, 18)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Label24.Size = New System.Drawing.Size(81, 21)
        Me.Label24.TabIndex = 28
        Me.Label24.Text = "Time Zone "
        '
        'txtSerial
        '
        Me.txtSerial.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtSerial.Location = New System.Drawing.Point(238, 35)
        Me.txtSerial.Mask = "00-00-00-000"
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(161, 22)
        Me.txtSerial.TabIndex = 1
        Me.txtSerial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(7, 65)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Type"
        '
        'cbType
        '
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(238, 62)
        Me.cbType.Margin = New System.Windows.Forms.Padding(4)
        Me.cbType.MaxLength = 5
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(265, 24)
        Me.cbType.TabIndex = 2
        '
        'cbSite
        '
        Me.cbSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSite.FormattingEnabled = True
        Me.cbSite.Location = New System.Drawing.Point(238, 120)
        Me.cbSite.Margin = New System.Windows.Forms.Padding(4)
        Me.cbSite.MaxLength = 5
        Me.cbSite.Name = "cbSite"
        Me.cbSite.Size = New System.Drawing.Size(265, 24)
        Me.cbSite.TabIndex = 5
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.BackColor = System.Drawing.SystemColors.Control
        Me.lblSite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSite.Location = New System.Drawing.Point(7, 123)
        Me.lblSite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(31, 16)
        Me.lblSite.TabIndex = 42
        Me.lblSite.Text = "Site"
        '
        'tabEWS
        '
        Me.tabEWS.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TableLayoutPanel1.SetColumnSpan(Me.tabEWS, 2)
        Me.tabEWS.Controls.Add(Me.tabBasic)
        Me.tabEWS.Controls.Add(Me.tabTZ)
        Me.tabEWS.Controls.Add(Me.tabHolidays)
        Me.tabEWS.Controls.Add(Me.tabAdvanced)
        Me.tabEWS.Controls.Add(Me.tabAPB)
        Me.tabEWS.Controls.Add(Me.tabFloors)
        Me.tabEWS.Controls.Add(Me.tabCounter)
        Me.tabEWS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabEWS.HotTrack = True
        Me.tabEWS.Location = New System.Drawing.Point(3, 3)
        Me.tabEWS.Multiline = True
        Me.tabEWS.Name = "tabEWS"
        Me.tabEWS.SelectedIndex = 0
        Me.tabEWS.Size = New System.Drawing.Size(719, 545)
        Me.tabEWS.TabIndex = 0
        '
        'tabBasic
        '
        Me.tabBasic.BackColor = System.Drawing.SystemColors.Control
        Me.tabBasic.Controls.Add(Me.cbPortal)
        Me.tabBasic.Controls.Add(Me.lblPortal)
        Me.tabBasic.Controls.Add(Me.Label1)
        Me.tabBasic.Controls.Add(Me.cbSite)
        Me.tabBasic.Controls.Add(Me.txtName)
        Me.tabBasic.Controls.Add(Me.lblSite)
        Me.tabBasic.Controls.Add(Me.Label2)
        Me.tabBasic.Controls.Add(Me.cbType)
        Me.tabBasic.Controls.Add(Me.gbLocal)
        Me.tabBasic.Controls.Add(Me.Label4)
        Me.tabBasic.Controls.Add(Me.gbControllerTimeZone)
        Me.tabBasic.Controls.Add(Me.txtSerial)
        Me.tabBasic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabBasic.Location = New System.Drawing.Point(4, 28)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(711, 513)
        Me.tabBasic.TabIndex = 1
        Me.tabBasic.Text = "Properties"
        Me.tabBasic.UseVisualStyleBackColor = True
        '
        'cbPortal
        '
        Me.cbPortal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPortal.FormattingEnabled = True
        Me.cbPortal.Location = New System.Drawing.Point(238, 91)
        Me.cbPortal.Margin = New System.Windows.Forms.Padding(4)
        Me.cbPortal.Name = "cbPortal"
        Me.cbPortal.Size = New System.Drawing.Size(265, 24)
        Me.cbPortal.TabIndex = 44
        '
        'lblPortal
        '
        Me.lblPortal.AutoSize = True
        Me.lblPortal.Location = New System.Drawing.Point(7, 94)
        Me.lblPortal.Name = "lblPortal"
        Me.lblPortal.Size = New System.Drawing.Size(43, 16)
        Me.lblPortal.TabIndex = 43
        Me.lblPortal.Text = "Portal"
        '
        'tabTZ
        '
        Me.tabTZ.BackColor = System.Drawing.Color.Transparent
        Me.tabTZ.Controls.Add(Me.dgvTZ)
        Me.tabTZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabTZ.Location = New System.Drawing.Point(4, 28)
        Me.tabTZ.Name = "tabTZ"
        Me.tabTZ.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTZ.Size = New System.Drawing.Size(711, 513)
        Me.tabTZ.TabIndex = 0
        Me.tabTZ.Text = "Time zones"
        Me.tabTZ.UseVisualStyleBackColor = True
        '
        'dgvTZ
        '
        Me.dgvTZ.AllowUserToAddRows = False
        Me.dgvTZ.AllowUserToDeleteRows = False
        Me.dgvTZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Zone, Me.TZName, Me.Holiday, Me.Monday, Me.Tuesday, Me.Wednesday, Me.Thursday, Me.Friday, Me.Saturday, Me.Sunday})
        Me.dgvTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTZ.Location = New System.Drawing.Point(3, 3)
        Me.dgvTZ.Name = "dgvTZ"
        Me.dgvTZ.RowHeadersVisible = False
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvTZ.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTZ.Size = New System.Drawing.Size(705, 507)
        Me.dgvTZ.TabIndex = 13
        '
        'Zone
        '
        Me.Zone.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Zone.HeaderText = "TZ"
        Me.Zone.MaxInputLength = 2
        Me.Zone.Name = "Zone"
        Me.Zone.ReadOnly = True
        Me.Zone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zone.Width = 31
        '
        'TZName
        '
        Me.TZName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TZName.HeaderText = "Time zone"
        Me.TZName.MaxInputLength = 30
        Me.TZName.Name = "TZName"
        Me.TZName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TZName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Holiday
        '
        Me.Holiday.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Holiday.FalseValue = "0"
        Me.Holiday.HeaderText = "Hol"
        Me.Holiday.Name = "Holiday"
        Me.Holiday.TrueValue = "1"
        Me.Holiday.Width = 35
        '
        'Monday
        '
        Me.Monday.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Monday.FalseValue = "0"
        Me.Monday.HeaderText = "Mon"
        Me.Monday.Name = "Monday"
        Me.Monday.TrueValue = "2"
        Me.Monday.Width = 40
        '
        'Tuesday
        '
        Me.Tuesday.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Tuesday.FalseValue = "0"
        Me.Tuesday.HeaderText = "Tue"
        Me.Tuesday.Name = "Tuesday"
        Me.Tuesday.TrueValue = "4"
        Me.Tuesday.Width = 38
        '
        'Wednesday
        '
        Me.Wednesday.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Wednesday.FalseValue = "0"
        Me.Wednesday.HeaderText = "Wed"
        Me.Wednesday.Name = "Wednesday"
        Me.Wednesday.TrueValue = "8"
        Me.Wednesday.Width = 43
        '
        'Thursday
        '
        Me.Thursday.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Thursday.FalseValue = "0"
        Me.Thursday.HeaderText = "Thu"
        Me.Thursday.Name = "Thursday"
        Me.Thursday.TrueValue = "16"
        Me.Thursday.Width = 37
        '
        'Friday
        '
        Me.Friday.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Friday.FalseValue = "0"
        Me.Friday.HeaderText = "Fri"
        Me.Friday.Name = "Friday"
        Me.Friday.TrueValue = "32"
        Me.Friday.Width = 29
        '
        'Saturday
        '
        Me.Saturday.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Saturday.FalseValue = "0"
        Me.Saturday.HeaderText = "Sat"
        Me.Saturday.Name = "Saturday"
        Me.Saturday.TrueValue = "64"
        Me.Saturday.Width = 34
        '
        'Sunday
        '
        Me.Sunday.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Sunday.FalseValue = "0"
        Me.Sunday.HeaderText = "Sun"
        Me.Sunday.Name = "Sunday"
        Me.Sunday.TrueValue = "128"
        Me.Sunday.Width = 37
        '
        'tabHolidays
        '
        Me.tabHolidays.BackColor = System.Drawing.Color.Transparent
        Me.tabHolidays.Controls.Add(Me.TableLayoutPanel4)
        Me.tabHolidays.Location = New System.Drawing.Point(4, 28)
        Me.tabHolidays.Name = "tabHolidays"
        Me.tabHolidays.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHolidays.Size = New System.Drawing.Size(711, 513)
        Me.tabHolidays.TabIndex = 2
        Me.tabHolidays.Text = "Holidays"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.dgvHR, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblHR, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.dgvHolidays, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(705, 507)
        Me.TableLayoutPanel4.TabIndex = 15
        '
        'dgvHR
        '
        Me.dgvHR.AllowUserToAddRows = False
        Me.dgvHR.AllowUserToDeleteRows = False
        Me.dgvHR.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHR.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colHRRedBr, Me.colEnableHR, Me.colHRName, Me.colHRRepeat})
        Me.dgvHR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHR.Location = New System.Drawing.Point(3, 264)
        Me.dgvHR.MultiSelect = False
        Me.dgvHR.Name = "dgvHR"
        Me.dgvHR.RowHeadersVisible = False
        Me.dgvHR.Size = New System.Drawing.Size(699, 240)
        Me.dgvHR.TabIndex = 16
        '
        'colHRRedBr
        '
        Me.colHRRedBr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colHRRedBr.HeaderText = "#"
        Me.colHRRedBr.Name = "colHRRedBr"
        Me.colHRRedBr.ReadOnly = True
        Me.colHRRedBr.Width = 40
        '
        'colEnableHR
        '
        Me.colEnableHR.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colEnableHR.HeaderText = "colEnableHR"
        Me.colEnableHR.Name = "colEnableHR"
        Me.colEnableHR.Width = 95
        '
        'colHRName
        '
        Me.colHRName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colHRName.HeaderText = "colHRName"
        Me.colHRName.Name = "colHRName"
        '
        'colHRRepeat
        '
        Me.colHRRepeat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colHRRepeat.HeaderText = "colHRRepeat"
        Me.colHRRepeat.Name = "colHRRepeat"
        Me.colHRRepeat.Width = 97
        '
        'lblHR
        '
        Me.lblHR.AutoSize = True
        Me.lblHR.ForeColor = System.Drawing.Color.Red
        Me.lblHR.Location = New System.Drawing.Point(3, 245)
        Me.lblHR.Name = "lblHR"
        Me.lblHR.Size = New System.Drawing.Size(42, 16)
        Me.lblHR.TabIndex = 15
        Me.lblHR.Text = "lblHR"
        '
        'dgvHolidays
        '
        Me.dgvHolidays.AllowUserToAddRows = False
        Me.dgvHolidays.AllowUserToDeleteRows = False
        Me.dgvHolidays.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHolidays.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewCheckBoxColumn1})
        Me.dgvHolidays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHolidays.EnableHeadersVisualStyles = False
        Me.dgvHolidays.Location = New System.Drawing.Point(3, 3)
        Me.dgvHolidays.MultiSelect = False
        Me.dgvHolidays.Name = "dgvHolidays"
        Me.dgvHolidays.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvHolidays.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvHolidays.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvHolidays.Size = New System.Drawing.Size(699, 239)
        Me.dgvHolidays.TabIndex = 14
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn1.HeaderText = "#"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 21
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn2.FillWeight = 61.35546!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Holiday"
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewCheckBoxColumn1
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewCheckBoxColumn1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewCheckBoxColumn1.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn1.FillWeight = 80.73087!
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Repeat"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.TrueValue = "1"
        '
        'tabAdvanced
        '
        Me.tabAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.tabAdvanced.Controls.Add(Me.tlpAdvanced)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 28)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Size = New System.Drawing.Size(711, 513)
        Me.tabAdvanced.TabIndex = 3
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'tlpAdvanced
        '
        Me.tlpAdvanced.ColumnCount = 2
        Me.tlpAdvanced.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpAdvanced.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAdvanced.Controls.Add(Me.lblUserMemory, 0, 0)
        Me.tlpAdvanced.Controls.Add(Me.chkGlobalFire, 0, 5)
        Me.tlpAdvanced.Controls.Add(Me.cbRatio, 0, 1)
        Me.tlpAdvanced.Controls.Add(Me.lblMantrap, 0, 4)
        Me.tlpAdvanced.Controls.Add(Me.chkDisable_Communication, 0, 3)
        Me.tlpAdvanced.Controls.Add(Me.btnChangeRatio, 1, 1)
        Me.tlpAdvanced.Controls.Add(Me.cbRecycle, 0, 2)
        Me.tlpAdvanced.Controls.Add(Me.flpMantrapDoors, 1, 4)
        Me.tlpAdvanced.Controls.Add(Me.lblDisplayLanguage, 0, 6)
        Me.tlpAdvanced.Controls.Add(Me.ComboDisplayLanguage, 1, 6)
        Me.tlpAdvanced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.tlpAdvanced.Name = "tlpAdvanced"
        Me.tlpAdvanced.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.tlpAdvanced.RowCount = 8
        Me.tlpAdvanced.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpAdvanced.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpAdvanced.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpAdvanced.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpAdvanced.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpAdvanced.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpAdvanced.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpAdvanced.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAdvanced.Size = New System.Drawing.Size(711, 513)
        Me.tlpAdvanced.TabIndex = 59
        '
        'lblUserMemory
        '
        Me.lblUserMemory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUserMemory.AutoSize = True
        Me.lblUserMemory.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserMemory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserMemory.Location = New System.Drawing.Point(4, 10)
        Me.lblUserMemory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUserMemory.Name = "lblUserMemory"
        Me.lblUserMemory.Size = New System.Drawing.Size(143, 16)
        Me.lblUserMemory.TabIndex = 56
        Me.lblUserMemory.Text = "Users/Events capacity"
        '
        'chkGlobalFire
        '
        Me.chkGlobalFire.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkGlobalFire.AutoSize = True
        Me.chkGlobalFire.BackColor = System.Drawing.SystemColors.Control
        Me.chkGlobalFire.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGlobalFire.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGlobalFire.Location = New System.Drawing.Point(3, 145)
        Me.chkGlobalFire.Name = "chkGlobalFire"
        Me.chkGlobalFire.Size = New System.Drawing.Size(175, 20)
        Me.chkGlobalFire.TabIndex = 58
        Me.chkGlobalFire.Text = "Accept Global Fire alarm"
        Me.chkGlobalFire.UseVisualStyleBackColor = False
        '
        'cbRatio
        '
        Me.cbRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRatio.FormattingEnabled = True
        Me.cbRatio.Location = New System.Drawing.Point(4, 30)
        Me.cbRatio.Margin = New System.Windows.Forms.Padding(4)
        Me.cbRatio.MaxLength = 5
        Me.cbRatio.Name = "cbRatio"
        Me.cbRatio.Size = New System.Drawing.Size(142, 24)
        Me.cbRatio.TabIndex = 53
        '
        'lblMantrap
        '
        Me.lblMantrap.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMantrap.AutoSize = True
        Me.lblMantrap.BackColor = System.Drawing.SystemColors.Control
        Me.lblMantrap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMantrap.Location = New System.Drawing.Point(4, 118)
        Me.lblMantrap.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMantrap.Name = "lblMantrap"
        Me.lblMantrap.Size = New System.Drawing.Size(95, 16)
        Me.lblMantrap.TabIndex = 52
        Me.lblMantrap.Text = "Mantrap doors"
        '
        'chkDisable_Communication
        '
        Me.chkDisable_Communication.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDisable_Communication.AutoSize = True
        Me.chkDisable_Communication.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisable_Communication.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDisable_Communication.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisable_Communication.Location = New System.Drawing.Point(3, 87)
        Me.chkDisable_Communication.Name = "chkDisable_Communication"
        Me.chkDisable_Communication.Size = New System.Drawing.Size(163, 20)
        Me.chkDisable_Communication.TabIndex = 54
        Me.chkDisable_Communication.Text = "Enable communication"
        Me.chkDisable_Communication.UseVisualStyleBackColor = False
        '
        'btnChangeRatio
        '
        Me.btnChangeRatio.BackColor = System.Drawing.SystemColors.Control
        Me.btnChangeRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChangeRatio.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChangeRatio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChangeRatio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChangeRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChangeRatio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnChangeRatio.Location = New System.Drawing.Point(185, 30)
        Me.btnChangeRatio.Margin = New System.Windows.Forms.Padding(4)
        Me.btnChangeRatio.Name = "btnChangeRatio"
        Me.btnChangeRatio.Size = New System.Drawing.Size(155, 24)
        Me.btnChangeRatio.TabIndex = 57
        Me.btnChangeRatio.Text = "Set controller"
        Me.btnChangeRatio.UseVisualStyleBackColor = True
        '
        'cbRecycle
        '
        Me.cbRecycle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbRecycle.AutoSize = True
        Me.cbRecycle.BackColor = System.Drawing.SystemColors.Control
        Me.cbRecycle.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbRecycle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbRecycle.Location = New System.Drawing.Point(3, 61)
        Me.cbRecycle.Name = "cbRecycle"
        Me.cbRecycle.Size = New System.Drawing.Size(120, 20)
        Me.cbRecycle.TabIndex = 55
        Me.cbRecycle.Text = "Recycle events"
        Me.cbRecycle.UseVisualStyleBackColor = False
        '
        'flpMantrapDoors
        '
        Me.flpMantrapDoors.AutoSize = True
        Me.flpMantrapDoors.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpMantrapDoors.Controls.Add(Me.cbD1)
        Me.flpMantrapDoors.Controls.Add(Me.cbD8)
        Me.flpMantrapDoors.Controls.Add(Me.cbD7)
        Me.flpMantrapDoors.Controls.Add(Me.cbD6)
        Me.flpMantrapDoors.Controls.Add(Me.cbD5)
        Me.flpMantrapDoors.Controls.Add(Me.cbD4)
        Me.flpMantrapDoors.Controls.Add(Me.cbD3)
        Me.flpMantrapDoors.Controls.Add(Me.cbD2)
        Me.flpMantrapDoors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpMantrapDoors.Location = New System.Drawing.Point(184, 113)
        Me.flpMantrapDoors.Name = "flpMantrapDoors"
        Me.flpMantrapDoors.Size = New System.Drawing.Size(524, 26)
        Me.flpMantrapDoors.TabIndex = 58
        '
        'cbD1
        '
        Me.cbD1.AutoSize = True
        Me.cbD1.Location = New System.Drawing.Point(3, 3)
        Me.cbD1.Name = "cbD1"
        Me.cbD1.Size = New System.Drawing.Size(34, 20)
        Me.cbD1.TabIndex = 0
        Me.cbD1.Text = "1"
        Me.cbD1.UseVisualStyleBackColor = True
        '
        'cbD8
        '
        Me.cbD8.AutoSize = True
        Me.cbD8.Location = New System.Drawing.Point(43, 3)
        Me.cbD8.Name = "cbD8"
        Me.cbD8.Size = New System.Drawing.Size(34, 20)
        Me.cbD8.TabIndex = 7
        Me.cbD8.Text = "8"
        Me.cbD8.UseVisualStyleBackColor = True
        '
        'cbD7
        '
        Me.cbD7.AutoSize = True
        Me.cbD7.Location = New System.Drawing.Point(83, 3)
        Me.cbD7.Name = "cbD7"
        Me.cbD7.Size = New System.Drawing.Size(34, 20)
        Me.cbD7.TabIndex = 6
        Me.cbD7.Text = "7"
        Me.cbD7.UseVisualStyleBackColor = True
        '
        'cbD6
        '
        Me.cbD6.AutoSize = True
        Me.cbD6.Location = New System.Drawing.Point(123, 3)
        Me.cbD6.Name = "cbD6"
        Me.cbD6.Size = New System.Drawing.Size(34, 20)
        Me.cbD6.TabIndex = 5
        Me.cbD6.Text = "6"
        Me.cbD6.UseVisualStyleBackColor = True
        '
        'cbD5
        '
        Me.cbD5.AutoSize = True
        Me.cbD5.Location = New System.Drawing.Point(163, 3)
        Me.cbD5.Name = "cbD5"
        Me.cbD5.Size = New System.Drawing.Size(34, 20)
        Me.cbD5.TabIndex = 4
        Me.cbD5.Text = "5"
        Me.cbD5.UseVisualStyleBackColor = True
        '
        'cbD4
        '
        Me.cbD4.AutoSize = True
        Me.cbD4.Location = New System.Drawing.Point(203, 3)
        Me.cbD4.Name = "cbD4"
        Me.cbD4.Size = New System.Drawing.Size(34, 20)
        Me.cbD4.TabIndex = 3
        Me.cbD4.Text = "4"
        Me.cbD4.UseVisualStyleBackColor = True
        '
        'cbD3
        '
        Me.cbD3.AutoSize = True
        Me.cbD3.Location = New System.Drawing.Point(243, 3)
        Me.cbD3.Name = "cbD3"
        Me.cbD3.Size = New System.Drawing.Size(34, 20)
        Me.cbD3.TabIndex = 2
        Me.cbD3.Text = "3"
        Me.cbD3.UseVisualStyleBackColor = True
        '
        'cbD2
        '
        Me.cbD2.AutoSize = True
        Me.cbD2.Location = New System.Drawing.Point(283, 3)
        Me.cbD2.Name = "cbD2"
        Me.cbD2.Size = New System.Drawing.Size(34, 20)
        Me.cbD2.TabIndex = 1
        Me.cbD2.Text = "2"
        Me.cbD2.UseVisualStyleBackColor = True
        '
        'lblDisplayLanguage
        '
        Me.lblDisplayLanguage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDisplayLanguage.AutoSize = True
        Me.lblDisplayLanguage.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisplayLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDisplayLanguage.Location = New System.Drawing.Point(4, 173)
        Me.lblDisplayLanguage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDisplayLanguage.Name = "lblDisplayLanguage"
        Me.lblDisplayLanguage.Size = New System.Drawing.Size(129, 16)
        Me.lblDisplayLanguage.TabIndex = 59
        Me.lblDisplayLanguage.Text = "lblDisplayLanguage"
        '
        'ComboDisplayLanguage
        '
        Me.ComboDisplayLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboDisplayLanguage.FormattingEnabled = True
        Me.ComboDisplayLanguage.Location = New System.Drawing.Point(184, 171)
        Me.ComboDisplayLanguage.Name = "ComboDisplayLanguage"
        Me.ComboDisplayLanguage.Size = New System.Drawing.Size(524, 24)
        Me.ComboDisplayLanguage.TabIndex = 60
        '
        'tabAPB
        '
        Me.tabAPB.BackColor = System.Drawing.SystemColors.Control
        Me.tabAPB.Controls.Add(Me.lblGAPBInfo)
        Me.tabAPB.Controls.Add(Me.gbAPB2)
        Me.tabAPB.Controls.Add(Me.gbAPB1)
        Me.tabAPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabAPB.Location = New System.Drawing.Point(4, 28)
        Me.tabAPB.Name = "tabAPB"
        Me.tabAPB.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAPB.Size = New System.Drawing.Size(711, 513)
        Me.tabAPB.TabIndex = 4
        Me.tabAPB.Text = "APB"
        Me.tabAPB.UseVisualStyleBackColor = True
        '
        'lblGAPBInfo
        '
        Me.lblGAPBInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblGAPBInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGAPBInfo.ForeColor = System.Drawing.Color.Red
        Me.lblGAPBInfo.Location = New System.Drawing.Point(9, 214)
        Me.lblGAPBInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGAPBInfo.Name = "lblGAPBInfo"
        Me.lblGAPBInfo.Size = New System.Drawing.Size(721, 42)
        Me.lblGAPBInfo.TabIndex = 86
        Me.lblGAPBInfo.Text = "lblGAPBInfo"
        Me.lblGAPBInfo.Visible = False
        '
        'gbAPB2
        '
        Me.gbAPB2.Controls.Add(Me.groupAPB2)
        Me.gbAPB2.Controls.Add(Me.cbResetAPBonPower2)
        Me.gbAPB2.Controls.Add(Me.Label21)
        Me.gbAPB2.Controls.Add(Me.groupAPB_FI2)
        Me.gbAPB2.Controls.Add(Me.txtTimeout2)
        Me.gbAPB2.Controls.Add(Me.Label8)
        Me.gbAPB2.Controls.Add(Me.groupEntry2)
        Me.gbAPB2.Controls.Add(Me.Label27)
        Me.gbAPB2.Controls.Add(Me.dtpResetTme2)
        Me.gbAPB2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbAPB2.Location = New System.Drawing.Point(3, 294)
        Me.gbAPB2.Name = "gbAPB2"
        Me.gbAPB2.Size = New System.Drawing.Size(705, 216)
        Me.gbAPB2.TabIndex = 85
        Me.gbAPB2.TabStop = False
        '
        'groupAPB2
        '
        Me.groupAPB2.BackColor = System.Drawing.SystemColors.Control
        Me.groupAPB2.Controls.Add(Me.cbAPB22)
        Me.groupAPB2.Controls.Add(Me.cbAPB21)
        Me.groupAPB2.Controls.Add(Me.cbAPB23)
        Me.groupAPB2.Controls.Add(Me.cbAPB24)
        Me.groupAPB2.Controls.Add(Me.cbAPB25)
        Me.groupAPB2.Controls.Add(Me.cbAPB26)
        Me.groupAPB2.Controls.Add(Me.cbAPB27)
        Me.groupAPB2.Controls.Add(Me.cbAPB28)
        Me.groupAPB2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupAPB2.Location = New System.Drawing.Point(6, 14)
        Me.groupAPB2.Name = "groupAPB2"
        Me.groupAPB2.Size = New System.Drawing.Size(313, 50)
        Me.groupAPB2.TabIndex = 4
        Me.groupAPB2.TabStop = False
        Me.groupAPB2.Text = "Anti-passback group  2 readers"
        Me.groupAPB2.UseCompatibleTextRendering = True
        '
        'cbAPB22
        '
        Me.cbAPB22.AutoSize = True
        Me.cbAPB22.Location = New System.Drawing.Point(44, 21)
        Me.cbAPB22.Name = "cbAPB22"
        Me.cbAPB22.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB22.TabIndex = 1
        Me.cbAPB22.Text = "2"
        Me.cbAPB22.UseVisualStyleBackColor = True
        '
        'cbAPB21
        '
        Me.cbAPB21.AutoSize = True
        Me.cbAPB21.Location = New System.Drawing.Point(8, 21)
        Me.cbAPB21.Name = "cbAPB21"
        Me.cbAPB21.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB21.TabIndex = 0
        Me.cbAPB21.Text = "1"
        Me.cbAPB21.UseVisualStyleBackColor = True
        '
        'cbAPB23
        '
        Me.cbAPB23.AutoSize = True
        Me.cbAPB23.Location = New System.Drawing.Point(80, 21)
        Me.cbAPB23.Name = "cbAPB23"
        Me.cbAPB23.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB23.TabIndex = 2
        Me.cbAPB23.Text = "3"
        Me.cbAPB23.UseVisualStyleBackColor = True
        '
        'cbAPB24
        '
        Me.cbAPB24.AutoSize = True
        Me.cbAPB24.Location = New System.Drawing.Point(116, 21)
        Me.cbAPB24.Name = "cbAPB24"
        Me.cbAPB24.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB24.TabIndex = 3
        Me.cbAPB24.Text = "4"
        Me.cbAPB24.UseVisualStyleBackColor = True
        '
        'cbAPB25
        '
        Me.cbAPB25.AutoSize = True
        Me.cbAPB25.Location = New System.Drawing.Point(152, 21)
        Me.cbAPB25.Name = "cbAPB25"
        Me.cbAPB25.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB25.TabIndex = 4
        Me.cbAPB25.Text = "5"
        Me.cbAPB25.UseVisualStyleBackColor = True
        '
        'cbAPB26
        '
        Me.cbAPB26.AutoSize = True
        Me.cbAPB26.Location = New System.Drawing.Point(188, 21)
        Me.cbAPB26.Name = "cbAPB26"
        Me.cbAPB26.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB26.TabIndex = 5
        Me.cbAPB26.Text = "6"
        Me.cbAPB26.UseVisualStyleBackColor = True
        '
        'cbAPB27
        '
        Me.cbAPB27.AutoSize = True
        Me.cbAPB27.Location = New System.Drawing.Point(224, 21)
        Me.cbAPB27.Name = "cbAPB27"
        Me.cbAPB27.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB27.TabIndex = 6
        Me.cbAPB27.Text = "7"
        Me.cbAPB27.UseVisualStyleBackColor = True
        '
        'cbAPB28
        '
        Me.cbAPB28.AutoSize = True
        Me.cbAPB28.Location = New System.Drawing.Point(260, 21)
        Me.cbAPB28.Name = "cbAPB28"
        Me.cbAPB28.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB28.TabIndex = 7
        Me.cbAPB28.Text = "8"
        Me.cbAPB28.UseVisualStyleBackColor = True
        '
        'cbResetAPBonPower2
        '
        Me.cbResetAPBonPower2.AutoSize = True
        Me.cbResetAPBonPower2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbResetAPBonPower2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbResetAPBonPower2.Location = New System.Drawing.Point(2, 190)
        Me.cbResetAPBonPower2.Name = "cbResetAPBonPower2"
        Me.cbResetAPBonPower2.Size = New System.Drawing.Size(238, 20)
        Me.cbResetAPBonPower2.TabIndex = 83
        Me.cbResetAPBonPower2.Text = "Reset APB group 2 on power failure"
        Me.cbResetAPBonPower2.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(11, 78)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(114, 16)
        Me.Label21.TabIndex = 62
        Me.Label21.Text = "Timeout (0-65535)"
        '
        'groupAPB_FI2
        '
        Me.groupAPB_FI2.Controls.Add(Me.cbAPB2FI2)
        Me.groupAPB_FI2.Controls.Add(Me.cbAPB2FI1)
        Me.groupAPB_FI2.Controls.Add(Me.cbAPB2FI3)
        Me.groupAPB_FI2.Controls.Add(Me.cbAPB2FI4)
        Me.groupAPB_FI2.Controls.Add(Me.cbAPB2FI5)
        Me.groupAPB_FI2.Controls.Add(Me.cbAPB2FI6)
        Me.groupAPB_FI2.Controls.Add(Me.cbAPB2FI7)
        Me.groupAPB_FI2.Controls.Add(Me.cbAPB2FI8)
        Me.groupAPB_FI2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupAPB_FI2.Location = New System.Drawing.Point(6, 132)
        Me.groupAPB_FI2.Name = "groupAPB_FI2"
        Me.groupAPB_FI2.Size = New System.Drawing.Size(446, 50)
        Me.groupAPB_FI2.TabIndex = 81
        Me.groupAPB_FI2.TabStop = False
        Me.groupAPB_FI2.Text = "Reset APB group 2 by FI"
        '
        'cbAPB2FI2
        '
        Me.cbAPB2FI2.AutoSize = True
        Me.cbAPB2FI2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB2FI2.Location = New System.Drawing.Point(44, 21)
        Me.cbAPB2FI2.Name = "cbAPB2FI2"
        Me.cbAPB2FI2.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB2FI2.TabIndex = 1
        Me.cbAPB2FI2.Text = "2"
        Me.cbAPB2FI2.UseVisualStyleBackColor = True
        '
        'cbAPB2FI1
        '
        Me.cbAPB2FI1.AutoSize = True
        Me.cbAPB2FI1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB2FI1.Location = New System.Drawing.Point(8, 21)
        Me.cbAPB2FI1.Name = "cbAPB2FI1"
        Me.cbAPB2FI1.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB2FI1.TabIndex = 0
        Me.cbAPB2FI1.Text = "1"
        Me.cbAPB2FI1.UseVisualStyleBackColor = True
        '
        'cbAPB2FI3
        '
        Me.cbAPB2FI3.AutoSize = True
        Me.cbAPB2FI3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB2FI3.Location = New System.Drawing.Point(80, 21)
        Me.cbAPB2FI3.Name = "cbAPB2FI3"
        Me.cbAPB2FI3.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB2FI3.TabIndex = 2
        Me.cbAPB2FI3.Text = "3"
        Me.cbAPB2FI3.UseVisualStyleBackColor = True
        Me.cbAPB2FI3.Visible = False
        '
        'cbAPB2FI4
        '
        Me.cbAPB2FI4.AutoSize = True
        Me.cbAPB2FI4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB2FI4.Location = New System.Drawing.Point(116, 21)
        Me.cbAPB2FI4.Name = "cbAPB2FI4"
        Me.cbAPB2FI4.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB2FI4.TabIndex = 3
        Me.cbAPB2FI4.Text = "4"
        Me.cbAPB2FI4.UseVisualStyleBackColor = True
        Me.cbAPB2FI4.Visible = False
        '
        'cbAPB2FI5
        '
        Me.cbAPB2FI5.AutoSize = True
        Me.cbAPB2FI5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB2FI5.Location = New System.Drawing.Point(152, 21)
        Me.cbAPB2FI5.Name = "cbAPB2FI5"
        Me.cbAPB2FI5.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB2FI5.TabIndex = 4
        Me.cbAPB2FI5.Text = "5"
        Me.cbAPB2FI5.UseVisualStyleBackColor = True
        Me.cbAPB2FI5.Visible = False
        '
        'cbAPB2FI6
        '
        Me.cbAPB2FI6.AutoSize = True
        Me.cbAPB2FI6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB2FI6.Location = New System.Drawing.Point(188, 21)
        Me.cbAPB2FI6.Name = "cbAPB2FI6"
        Me.cbAPB2FI6.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB2FI6.TabIndex = 5
        Me.cbAPB2FI6.Text = "6"
        Me.cbAPB2FI6.UseVisualStyleBackColor = True
        Me.cbAPB2FI6.Visible = False
        '
        'cbAPB2FI7
        '
        Me.cbAPB2FI7.AutoSize = True
        Me.cbAPB2FI7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB2FI7.Location = New System.Drawing.Point(224, 21)
        Me.cbAPB2FI7.Name = "cbAPB2FI7"
        Me.cbAPB2FI7.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB2FI7.TabIndex = 6
        Me.cbAPB2FI7.Text = "7"
        Me.cbAPB2FI7.UseVisualStyleBackColor = True
        Me.cbAPB2FI7.Visible = False
        '
        'cbAPB2FI8
        '
        Me.cbAPB2FI8.AutoSize = True
        Me.cbAPB2FI8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB2FI8.Location = New System.Drawing.Point(260, 21)
        Me.cbAPB2FI8.Name = "cbAPB2FI8"
        Me.cbAPB2FI8.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB2FI8.TabIndex = 7
        Me.cbAPB2FI8.Text = "8"
        Me.cbAPB2FI8.UseVisualStyleBackColor = True
        Me.cbAPB2FI8.Visible = False
        '
        'txtTimeout2
        '
        Me.txtTimeout2.Location = New System.Drawing.Point(257, 72)
        Me.txtTimeout2.MaxLength = 5
        Me.txtTimeout2.Name = "txtTimeout2"
        Me.txtTimeout2.Size = New System.Drawing.Size(76, 22)
        Me.txtTimeout2.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(349, 75)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 16)
        Me.Label8.TabIndex = 79
        Me.Label8.Text = "minute"
        '
        'groupEntry2
        '
        Me.groupEntry2.Controls.Add(Me.cbEntry22)
        Me.groupEntry2.Controls.Add(Me.cbEntry21)
        Me.groupEntry2.Controls.Add(Me.cbEntry23)
        Me.groupEntry2.Controls.Add(Me.cbEntry24)
        Me.groupEntry2.Controls.Add(Me.cbEntry25)
        Me.groupEntry2.Controls.Add(Me.cbEntry26)
        Me.groupEntry2.Controls.Add(Me.cbEntry27)
        Me.groupEntry2.Controls.Add(Me.cbEntry28)
        Me.groupEntry2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupEntry2.Location = New System.Drawing.Point(340, 14)
        Me.groupEntry2.Name = "groupEntry2"
        Me.groupEntry2.Size = New System.Drawing.Size(313, 50)
        Me.groupEntry2.TabIndex = 5
        Me.groupEntry2.TabStop = False
        Me.groupEntry2.Text = "Select IN reader"
        '
        'cbEntry22
        '
        Me.cbEntry22.AutoSize = True
        Me.cbEntry22.Location = New System.Drawing.Point(44, 21)
        Me.cbEntry22.Name = "cbEntry22"
        Me.cbEntry22.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry22.TabIndex = 1
        Me.cbEntry22.Text = "2"
        Me.cbEntry22.UseVisualStyleBackColor = True
        '
        'cbEntry21
        '
        Me.cbEntry21.AutoSize = True
        Me.cbEntry21.Location = New System.Drawing.Point(8, 21)
        Me.cbEntry21.Name = "cbEntry21"
        Me.cbEntry21.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry21.TabIndex = 0
        Me.cbEntry21.Text = "1"
        Me.cbEntry21.UseVisualStyleBackColor = True
        '
        'cbEntry23
        '
        Me.cbEntry23.AutoSize = True
        Me.cbEntry23.Location = New System.Drawing.Point(80, 21)
        Me.cbEntry23.Name = "cbEntry23"
        Me.cbEntry23.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry23.TabIndex = 2
        Me.cbEntry23.Text = "3"
        Me.cbEntry23.UseVisualStyleBackColor = True
        '
        'cbEntry24
        '
        Me.cbEntry24.AutoSize = True
        Me.cbEntry24.Location = New System.Drawing.Point(116, 21)
        Me.cbEntry24.Name = "cbEntry24"
        Me.cbEntry24.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry24.TabIndex = 3
        Me.cbEntry24.Text = "4"
        Me.cbEntry24.UseVisualStyleBackColor = True
        '
        'cbEntry25
        '
        Me.cbEntry25.AutoSize = True
        Me.cbEntry25.Location = New System.Drawing.Point(152, 21)
        Me.cbEntry25.Name = "cbEntry25"
        Me.cbEntry25.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry25.TabIndex = 4
        Me.cbEntry25.Text = "5"
        Me.cbEntry25.UseVisualStyleBackColor = True
        '
        'cbEntry26
        '
        Me.cbEntry26.AutoSize = True
        Me.cbEntry26.Location = New System.Drawing.Point(188, 21)
        Me.cbEntry26.Name = "cbEntry26"
        Me.cbEntry26.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry26.TabIndex = 5
        Me.cbEntry26.Text = "6"
        Me.cbEntry26.UseVisualStyleBackColor = True
        '
        'cbEntry27
        '
        Me.cbEntry27.AutoSize = True
        Me.cbEntry27.Location = New System.Drawing.Point(224, 21)
        Me.cbEntry27.Name = "cbEntry27"
        Me.cbEntry27.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry27.TabIndex = 6
        Me.cbEntry27.Text = "7"
        Me.cbEntry27.UseVisualStyleBackColor = True
        '
        'cbEntry28
        '
        Me.cbEntry28.AutoSize = True
        Me.cbEntry28.Location = New System.Drawing.Point(260, 21)
        Me.cbEntry28.Name = "cbEntry28"
        Me.cbEntry28.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry28.TabIndex = 7
        Me.cbEntry28.Text = "8"
        Me.cbEntry28.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(11, 107)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 16)
        Me.Label27.TabIndex = 77
        Me.Label27.Text = "Reset at"
        '
        'dtpResetTme2
        '
        Me.dtpResetTme2.CustomFormat = "HH:mm"
        Me.dtpResetTme2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpResetTme2.Location = New System.Drawing.Point(257, 101)
        Me.dtpResetTme2.Name = "dtpResetTme2"
        Me.dtpResetTme2.ShowCheckBox = True
        Me.dtpResetTme2.ShowUpDown = True
        Me.dtpResetTme2.Size = New System.Drawing.Size(88, 22)
        Me.dtpResetTme2.TabIndex = 7
        Me.dtpResetTme2.Value = New Date(2012, 7, 21, 0, 0, 0, 0)
        '
        'gbAPB1
        '
        Me.gbAPB1.Controls.Add(Me.groupAPB1)
        Me.gbAPB1.Controls.Add(Me.Label20)
        Me.gbAPB1.Controls.Add(Me.cbResetAPBonPower1)
        Me.gbAPB1.Controls.Add(Me.txtTimeout1)
        Me.gbAPB1.Controls.Add(Me.groupEntry1)
        Me.gbAPB1.Controls.Add(Me.groupAPB_FI1)
        Me.gbAPB1.Controls.Add(Me.dtpResetTme1)
        Me.gbAPB1.Controls.Add(Me.Label26)
        Me.gbAPB1.Controls.Add(Me.Label5)
        Me.gbAPB1.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbAPB1.Location = New System.Drawing.Point(3, 3)
        Me.gbAPB1.Name = "gbAPB1"
        Me.gbAPB1.Size = New System.Drawing.Size(705, 217)
        Me.gbAPB1.TabIndex = 84
        Me.gbAPB1.TabStop = False
        '
        'groupAPB1
        '
        Me.groupAPB1.Controls.Add(Me.cbAPB12)
        Me.groupAPB1.Controls.Add(Me.cbAPB11)
        Me.groupAPB1.Controls.Add(Me.cbAPB13)
        Me.groupAPB1.Controls.Add(Me.cbAPB14)
        Me.groupAPB1.Controls.Add(Me.cbAPB15)
        Me.groupAPB1.Controls.Add(Me.cbAPB16)
        Me.groupAPB1.Controls.Add(Me.cbAPB17)
        Me.groupAPB1.Controls.Add(Me.cbAPB18)
        Me.groupAPB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupAPB1.Location = New System.Drawing.Point(9, 13)
        Me.groupAPB1.Name = "groupAPB1"
        Me.groupAPB1.Size = New System.Drawing.Size(313, 50)
        Me.groupAPB1.TabIndex = 0
        Me.groupAPB1.TabStop = False
        Me.groupAPB1.Text = "Anti-passback group 1 readers"
        '
        'cbAPB12
        '
        Me.cbAPB12.AutoSize = True
        Me.cbAPB12.Location = New System.Drawing.Point(44, 21)
        Me.cbAPB12.Name = "cbAPB12"
        Me.cbAPB12.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB12.TabIndex = 1
        Me.cbAPB12.Text = "2"
        Me.cbAPB12.UseVisualStyleBackColor = True
        '
        'cbAPB11
        '
        Me.cbAPB11.AutoSize = True
        Me.cbAPB11.Location = New System.Drawing.Point(8, 21)
        Me.cbAPB11.Name = "cbAPB11"
        Me.cbAPB11.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB11.TabIndex = 0
        Me.cbAPB11.Text = "1"
        Me.cbAPB11.UseVisualStyleBackColor = True
        '
        'cbAPB13
        '
        Me.cbAPB13.AutoSize = True
        Me.cbAPB13.Location = New System.Drawing.Point(80, 21)
        Me.cbAPB13.Name = "cbAPB13"
        Me.cbAPB13.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB13.TabIndex = 2
        Me.cbAPB13.Text = "3"
        Me.cbAPB13.UseVisualStyleBackColor = True
        '
        'cbAPB14
        '
        Me.cbAPB14.AutoSize = True
        Me.cbAPB14.Location = New System.Drawing.Point(116, 21)
        Me.cbAPB14.Name = "cbAPB14"
        Me.cbAPB14.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB14.TabIndex = 3
        Me.cbAPB14.Text = "4"
        Me.cbAPB14.UseVisualStyleBackColor = True
        '
        'cbAPB15
        '
        Me.cbAPB15.AutoSize = True
        Me.cbAPB15.Location = New System.Drawing.Point(152, 21)
        Me.cbAPB15.Name = "cbAPB15"
        Me.cbAPB15.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB15.TabIndex = 4
        Me.cbAPB15.Text = "5"
        Me.cbAPB15.UseVisualStyleBackColor = True
        '
        'cbAPB16
        '
        Me.cbAPB16.AutoSize = True
        Me.cbAPB16.Location = New System.Drawing.Point(188, 21)
        Me.cbAPB16.Name = "cbAPB16"
        Me.cbAPB16.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB16.TabIndex = 5
        Me.cbAPB16.Text = "6"
        Me.cbAPB16.UseVisualStyleBackColor = True
        '
        'cbAPB17
        '
        Me.cbAPB17.AutoSize = True
        Me.cbAPB17.Location = New System.Drawing.Point(224, 21)
        Me.cbAPB17.Name = "cbAPB17"
        Me.cbAPB17.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB17.TabIndex = 6
        Me.cbAPB17.Text = "7"
        Me.cbAPB17.UseVisualStyleBackColor = True
        '
        'cbAPB18
        '
        Me.cbAPB18.AutoSize = True
        Me.cbAPB18.Location = New System.Drawing.Point(260, 21)
        Me.cbAPB18.Name = "cbAPB18"
        Me.cbAPB18.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB18.TabIndex = 7
        Me.cbAPB18.Text = "8"
        Me.cbAPB18.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(14, 71)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(114, 16)
        Me.Label20.TabIndex = 61
        Me.Label20.Text = "Timeout (0-65535)"
        '
        'cbResetAPBonPower1
        '
        Me.cbResetAPBonPower1.AutoSize = True
        Me.cbResetAPBonPower1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbResetAPBonPower1.Location = New System.Drawing.Point(15, 188)
        Me.cbResetAPBonPower1.Name = "cbResetAPBonPower1"
        Me.cbResetAPBonPower1.Size = New System.Drawing.Size(238, 20)
        Me.cbResetAPBonPower1.TabIndex = 82
        Me.cbResetAPBonPower1.Text = "Reset APB group 1 on power failure"
        Me.cbResetAPBonPower1.UseVisualStyleBackColor = True
        '
        'txtTimeout1
        '
        Me.txtTimeout1.Location = New System.Drawing.Point(260, 68)
        Me.txtTimeout1.MaxLength = 5
        Me.txtTimeout1.Name = "txtTimeout1"
        Me.txtTimeout1.Size = New System.Drawing.Size(76, 22)
        Me.txtTimeout1.TabIndex = 2
        '
        'groupEntry1
        '
        Me.groupEntry1.Controls.Add(Me.cbEntry12)
        Me.groupEntry1.Controls.Add(Me.cbEntry11)
        Me.groupEntry1.Controls.Add(Me.cbEntry13)
        Me.groupEntry1.Controls.Add(Me.cbEntry14)
        Me.groupEntry1.Controls.Add(Me.cbEntry15)
        Me.groupEntry1.Controls.Add(Me.cbEntry16)
        Me.groupEntry1.Controls.Add(Me.cbEntry17)
        Me.groupEntry1.Controls.Add(Me.cbEntry18)
        Me.groupEntry1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupEntry1.Location = New System.Drawing.Point(328, 13)
        Me.groupEntry1.Name = "groupEntry1"
        Me.groupEntry1.Size = New System.Drawing.Size(313, 50)
        Me.groupEntry1.TabIndex = 1
        Me.groupEntry1.TabStop = False
        Me.groupEntry1.Text = "Select IN reader"
        '
        'cbEntry12
        '
        Me.cbEntry12.AutoSize = True
        Me.cbEntry12.Location = New System.Drawing.Point(44, 21)
        Me.cbEntry12.Name = "cbEntry12"
        Me.cbEntry12.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry12.TabIndex = 1
        Me.cbEntry12.Text = "2"
        Me.cbEntry12.UseVisualStyleBackColor = True
        '
        'cbEntry11
        '
        Me.cbEntry11.AutoSize = True
        Me.cbEntry11.Location = New System.Drawing.Point(8, 21)
        Me.cbEntry11.Name = "cbEntry11"
        Me.cbEntry11.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry11.TabIndex = 0
        Me.cbEntry11.Text = "1"
        Me.cbEntry11.UseVisualStyleBackColor = True
        '
        'cbEntry13
        '
        Me.cbEntry13.AutoSize = True
        Me.cbEntry13.Location = New System.Drawing.Point(80, 21)
        Me.cbEntry13.Name = "cbEntry13"
        Me.cbEntry13.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry13.TabIndex = 2
        Me.cbEntry13.Text = "3"
        Me.cbEntry13.UseVisualStyleBackColor = True
        '
        'cbEntry14
        '
        Me.cbEntry14.AutoSize = True
        Me.cbEntry14.Location = New System.Drawing.Point(116, 21)
        Me.cbEntry14.Name = "cbEntry14"
        Me.cbEntry14.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry14.TabIndex = 3
        Me.cbEntry14.Text = "4"
        Me.cbEntry14.UseVisualStyleBackColor = True
        '
        'cbEntry15
        '
        Me.cbEntry15.AutoSize = True
        Me.cbEntry15.Location = New System.Drawing.Point(152, 21)
        Me.cbEntry15.Name = "cbEntry15"
        Me.cbEntry15.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry15.TabIndex = 4
        Me.cbEntry15.Text = "5"
        Me.cbEntry15.UseVisualStyleBackColor = True
        '
        'cbEntry16
        '
        Me.cbEntry16.AutoSize = True
        Me.cbEntry16.Location = New System.Drawing.Point(188, 21)
        Me.cbEntry16.Name = "cbEntry16"
        Me.cbEntry16.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry16.TabIndex = 5
        Me.cbEntry16.Text = "6"
        Me.cbEntry16.UseVisualStyleBackColor = True
        '
        'cbEntry17
        '
        Me.cbEntry17.AutoSize = True
        Me.cbEntry17.Location = New System.Drawing.Point(224, 21)
        Me.cbEntry17.Name = "cbEntry17"
        Me.cbEntry17.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry17.TabIndex = 6
        Me.cbEntry17.Text = "7"
        Me.cbEntry17.UseVisualStyleBackColor = True
        '
        'cbEntry18
        '
        Me.cbEntry18.AutoSize = True
        Me.cbEntry18.Location = New System.Drawing.Point(260, 21)
        Me.cbEntry18.Name = "cbEntry18"
        Me.cbEntry18.Size = New System.Drawing.Size(34, 20)
        Me.cbEntry18.TabIndex = 7
        Me.cbEntry18.Text = "8"
        Me.cbEntry18.UseVisualStyleBackColor = True
        '
        'groupAPB_FI1
        '
        Me.groupAPB_FI1.Controls.Add(Me.cbAPB1FI2)
        Me.groupAPB_FI1.Controls.Add(Me.cbAPB1FI1)
        Me.groupAPB_FI1.Controls.Add(Me.cbAPB1FI3)
        Me.groupAPB_FI1.Controls.Add(Me.cbAPB1FI4)
        Me.groupAPB_FI1.Controls.Add(Me.cbAPB1FI5)
        Me.groupAPB_FI1.Controls.Add(Me.cbAPB1FI6)
        Me.groupAPB_FI1.Controls.Add(Me.cbAPB1FI7)
        Me.groupAPB_FI1.Controls.Add(Me.cbAPB1FI8)
        Me.groupAPB_FI1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupAPB_FI1.Location = New System.Drawing.Point(9, 128)
        Me.groupAPB_FI1.Name = "groupAPB_FI1"
        Me.groupAPB_FI1.Size = New System.Drawing.Size(446, 50)
        Me.groupAPB_FI1.TabIndex = 80
        Me.groupAPB_FI1.TabStop = False
        Me.groupAPB_FI1.Text = "Reset APB group 1 by FI"
        '
        'cbAPB1FI2
        '
        Me.cbAPB1FI2.AutoSize = True
        Me.cbAPB1FI2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB1FI2.Location = New System.Drawing.Point(44, 21)
        Me.cbAPB1FI2.Name = "cbAPB1FI2"
        Me.cbAPB1FI2.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB1FI2.TabIndex = 1
        Me.cbAPB1FI2.Text = "2"
        Me.cbAPB1FI2.UseVisualStyleBackColor = True
        '
        'cbAPB1FI1
        '
        Me.cbAPB1FI1.AutoSize = True
        Me.cbAPB1FI1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB1FI1.Location = New System.Drawing.Point(8, 21)
        Me.cbAPB1FI1.Name = "cbAPB1FI1"
        Me.cbAPB1FI1.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB1FI1.TabIndex = 0
        Me.cbAPB1FI1.Text = "1"
        Me.cbAPB1FI1.UseVisualStyleBackColor = True
        '
        'cbAPB1FI3
        '
        Me.cbAPB1FI3.AutoSize = True
        Me.cbAPB1FI3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB1FI3.Location = New System.Drawing.Point(80, 21)
        Me.cbAPB1FI3.Name = "cbAPB1FI3"
        Me.cbAPB1FI3.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB1FI3.TabIndex = 2
        Me.cbAPB1FI3.Text = "3"
        Me.cbAPB1FI3.UseVisualStyleBackColor = True
        Me.cbAPB1FI3.Visible = False
        '
        'cbAPB1FI4
        '
        Me.cbAPB1FI4.AutoSize = True
        Me.cbAPB1FI4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB1FI4.Location = New System.Drawing.Point(116, 21)
        Me.cbAPB1FI4.Name = "cbAPB1FI4"
        Me.cbAPB1FI4.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB1FI4.TabIndex = 3
        Me.cbAPB1FI4.Text = "4"
        Me.cbAPB1FI4.UseVisualStyleBackColor = True
        Me.cbAPB1FI4.Visible = False
        '
        'cbAPB1FI5
        '
        Me.cbAPB1FI5.AutoSize = True
        Me.cbAPB1FI5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB1FI5.Location = New System.Drawing.Point(152, 21)
        Me.cbAPB1FI5.Name = "cbAPB1FI5"
        Me.cbAPB1FI5.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB1FI5.TabIndex = 4
        Me.cbAPB1FI5.Text = "5"
        Me.cbAPB1FI5.UseVisualStyleBackColor = True
        Me.cbAPB1FI5.Visible = False
        '
        'cbAPB1FI6
        '
        Me.cbAPB1FI6.AutoSize = True
        Me.cbAPB1FI6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB1FI6.Location = New System.Drawing.Point(188, 21)
        Me.cbAPB1FI6.Name = "cbAPB1FI6"
        Me.cbAPB1FI6.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB1FI6.TabIndex = 5
        Me.cbAPB1FI6.Text = "6"
        Me.cbAPB1FI6.UseVisualStyleBackColor = True
        Me.cbAPB1FI6.Visible = False
        '
        'cbAPB1FI7
        '
        Me.cbAPB1FI7.AutoSize = True
        Me.cbAPB1FI7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB1FI7.Location = New System.Drawing.Point(224, 21)
        Me.cbAPB1FI7.Name = "cbAPB1FI7"
        Me.cbAPB1FI7.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB1FI7.TabIndex = 6
        Me.cbAPB1FI7.Text = "7"
        Me.cbAPB1FI7.UseVisualStyleBackColor = True
        Me.cbAPB1FI7.Visible = False
        '
        'cbAPB1FI8
        '
        Me.cbAPB1FI8.AutoSize = True
        Me.cbAPB1FI8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAPB1FI8.Location = New System.Drawing.Point(260, 21)
        Me.cbAPB1FI8.Name = "cbAPB1FI8"
        Me.cbAPB1FI8.Size = New System.Drawing.Size(34, 20)
        Me.cbAPB1FI8.TabIndex = 7
        Me.cbAPB1FI8.Text = "8"
        Me.cbAPB1FI8.UseVisualStyleBackColor = True
        Me.cbAPB1FI8.Visible = False
        '
        'dtpResetTme1
        '
        Me.dtpResetTme1.CustomFormat = "HH:mm"
        Me.dtpResetTme1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpResetTme1.Location = New System.Drawing.Point(260, 100)
        Me.dtpResetTme1.Name = "dtpResetTme1"
        Me.dtpResetTme1.ShowCheckBox = True
        Me.dtpResetTme1.ShowUpDown = True
        Me.dtpResetTme1.Size = New System.Drawing.Size(88, 22)
        Me.dtpResetTme1.TabIndex = 3
        Me.dtpResetTme1.Value = New Date(2012, 7, 21, 0, 0, 0, 0)
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(14, 103)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(58, 16)
        Me.Label26.TabIndex = 76
        Me.Label26.Text = "Reset at"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(343, 71)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 16)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "minute"
        '
        'tabFloors
        '
        Me.tabFloors.Controls.Add(Me.tlpFloors)
        Me.tabFloors.Location = New System.Drawing.Point(4, 28)
        Me.tabFloors.Name = "tabFloors"
        Me.tabFloors.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFloors.Size = New System.Drawing.Size(711, 513)
        Me.tabFloors.TabIndex = 5
        Me.tabFloors.Text = "tabFloors"
        Me.tabFloors.UseVisualStyleBackColor = True
        '
        'tlpFloors
        '
        Me.tlpFloors.ColumnCount = 4
        Me.tlpFloors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFloors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFloors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFloors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFloors.Controls.Add(Me.PictureBox4, 3, 5)
        Me.tlpFloors.Controls.Add(Me.PictureBox3, 2, 5)
        Me.tlpFloors.Controls.Add(Me.PictureBox2, 1, 5)
        Me.tlpFloors.Controls.Add(Me.lblFloor25to32, 3, 4)
        Me.tlpFloors.Controls.Add(Me.lblFloor17to24, 2, 4)
        Me.tlpFloors.Controls.Add(Me.lblFloor9to16, 1, 4)
        Me.tlpFloors.Controls.Add(Me.dgvFloors, 0, 2)
        Me.tlpFloors.Controls.Add(Me.lblLiftNotAvailable, 0, 0)
        Me.tlpFloors.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.tlpFloors.Controls.Add(Me.lblIOBoardsAddressSetting, 0, 3)
        Me.tlpFloors.Controls.Add(Me.lblFloor1to8, 0, 4)
        Me.tlpFloors.Controls.Add(Me.PictureBox1, 0, 5)
        Me.tlpFloors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFloors.Location = New System.Drawing.Point(3, 3)
        Me.tlpFloors.Name = "tlpFloors"
        Me.tlpFloors.RowCount = 6
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFloors.Size = New System.Drawing.Size(705, 507)
        Me.tlpFloors.TabIndex = 1
        '
        'PictureBox4
        '
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox4.Image = My.Resources.Resources.IO3
        Me.PictureBox4.Location = New System.Drawing.Point(531, 454)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(171, 50)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 71
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Image = My.Resources.Resources.IO2
        Me.PictureBox3.Location = New System.Drawing.Point(355, 454)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(170, 50)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 70
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = My.Resources.Resources.IO1
        Me.PictureBox2.Location = New System.Drawing.Point(179, 454)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(170, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 69
        Me.PictureBox2.TabStop = False
        '
        'lblFloor25to32
        '
        Me.lblFloor25to32.AutoSize = True
        Me.lblFloor25to32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFloor25to32.Location = New System.Drawing.Point(531, 435)
        Me.lblFloor25to32.Name = "lblFloor25to32"
        Me.lblFloor25to32.Size = New System.Drawing.Size(171, 16)
        Me.lblFloor25to32.TabIndex = 67
        Me.lblFloor25to32.Text = "lblFloor25to32 "
        Me.lblFloor25to32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFloor17to24
        '
        Me.lblFloor17to24.AutoSize = True
        Me.lblFloor17to24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFloor17to24.Location = New System.Drawing.Point(355, 435)
        Me.lblFloor17to24.Name = "lblFloor17to24"
        Me.lblFloor17to24.Size = New System.Drawing.Size(170, 16)
        Me.lblFloor17to24.TabIndex = 66
        Me.lblFloor17to24.Text = "lblFloor17to24"
        Me.lblFloor17to24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFloor9to16
        '
        Me.lblFloor9to16.AutoSize = True
        Me.lblFloor9to16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFloor9to16.Location = New System.Drawing.Point(179, 435)
        Me.lblFloor9to16.Name = "lblFloor9to16"
        Me.lblFloor9to16.Size = New System.Drawing.Size(170, 16)
        Me.lblFloor9to16.TabIndex = 65
        Me.lblFloor9to16.Text = "lblFloor9to16"
        Me.lblFloor9to16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvFloors
        '
        Me.dgvFloors.AllowUserToAddRows = False
        Me.dgvFloors.AllowUserToDeleteRows = False
        Me.dgvFloors.AllowUserToOrderColumns = True
        Me.dgvFloors.AllowUserToResizeRows = False
        Me.dgvFloors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFloors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUnit, Me.colOutput, Me.colFloorName})
        Me.tlpFloors.SetColumnSpan(Me.dgvFloors, 4)
        Me.dgvFloors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFloors.Location = New System.Drawing.Point(3, 67)
        Me.dgvFloors.MultiSelect = False
        Me.dgvFloors.Name = "dgvFloors"
        Me.dgvFloors.RowHeadersVisible = False
        Me.dgvFloors.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvFloors.Size = New System.Drawing.Size(699, 349)
        Me.dgvFloors.TabIndex = 0
        '
        'colUnit
        '
        Me.colUnit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colUnit.HeaderText = "colUnit"
        Me.colUnit.Name = "colUnit"
        Me.colUnit.ReadOnly = True
        Me.colUnit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colUnit.Width = 55
        '
        'colOutput
        '
        Me.colOutput.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colOutput.HeaderText = "colOutput"
        Me.colOutput.Name = "colOutput"
        Me.colOutput.ReadOnly = True
        Me.colOutput.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colOutput.Width = 70
        '
        'colFloorName
        '
        Me.colFloorName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colFloorName.HeaderText = "colFloorName"
        Me.colFloorName.MaxInputLength = 30
        Me.colFloorName.Name = "colFloorName"
        Me.colFloorName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lblLiftNotAvailable
        '
        Me.lblLiftNotAvailable.AutoSize = True
        Me.lblLiftNotAvailable.BackColor = System.Drawing.SystemColors.Control
        Me.tlpFloors.SetColumnSpan(Me.lblLiftNotAvailable, 4)
        Me.lblLiftNotAvailable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLiftNotAvailable.ForeColor = System.Drawing.Color.Red
        Me.lblLiftNotAvailable.Location = New System.Drawing.Point(3, 0)
        Me.lblLiftNotAvailable.Name = "lblLiftNotAvailable"
        Me.lblLiftNotAvailable.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblLiftNotAvailable.Size = New System.Drawing.Size(699, 16)
        Me.lblLiftNotAvailable.TabIndex = 61
        Me.lblLiftNotAvailable.Text = "lblLiftNotAvailable"
        Me.lblLiftNotAvailable.UseMnemonic = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpFloors.SetColumnSpan(Me.FlowLayoutPanel1, 4)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkLift)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblLiftRelayTime)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 19)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(699, 42)
        Me.FlowLayoutPanel1.TabIndex = 62
        '
        'chkLift
        '
        Me.chkLift.AutoSize = True
        Me.chkLift.BackColor = System.Drawing.SystemColors.Control
        Me.FlowLayoutPanel1.SetFlowBreak(Me.chkLift, True)
        Me.chkLift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLift.Location = New System.Drawing.Point(3, 3)
        Me.chkLift.Name = "chkLift"
        Me.chkLift.Size = New System.Drawing.Size(64, 20)
        Me.chkLift.TabIndex = 60
        Me.chkLift.Text = "chkLift"
        Me.chkLift.UseVisualStyleBackColor = False
        '
        'lblLiftRelayTime
        '
        Me.lblLiftRelayTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLiftRelayTime.AutoSize = True
        Me.lblLiftRelayTime.Location = New System.Drawing.Point(3, 26)
        Me.lblLiftRelayTime.Name = "lblLiftRelayTime"
        Me.lblLiftRelayTime.Size = New System.Drawing.Size(105, 16)
        Me.lblLiftRelayTime.TabIndex = 61
        Me.lblLiftRelayTime.Text = "lblLiftRelayTime"
        '
        'lblIOBoardsAddressSetting
        '
        Me.lblIOBoardsAddressSetting.AutoSize = True
        Me.tlpFloors.SetColumnSpan(Me.lblIOBoardsAddressSetting, 4)
        Me.lblIOBoardsAddressSetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIOBoardsAddressSetting.Location = New System.Drawing.Point(3, 419)
        Me.lblIOBoardsAddressSetting.Name = "lblIOBoardsAddressSetting"
        Me.lblIOBoardsAddressSetting.Size = New System.Drawing.Size(699, 16)
        Me.lblIOBoardsAddressSetting.TabIndex = 63
        Me.lblIOBoardsAddressSetting.Text = "lblIOBoardsAddressSetting"
        Me.lblIOBoardsAddressSetting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFloor1to8
        '
        Me.lblFloor1to8.AutoSize = True
        Me.lblFloor1to8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFloor1to8.Location = New System.Drawing.Point(3, 435)
        Me.lblFloor1to8.Name = "lblFloor1to8"
        Me.lblFloor1to8.Size = New System.Drawing.Size(170, 16)
        Me.lblFloor1to8.TabIndex = 64
        Me.lblFloor1to8.Text = "lblFloor1to8"
        Me.lblFloor1to8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.IO0
        Me.PictureBox1.Location = New System.Drawing.Point(3, 454)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(170, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 68
        Me.PictureBox1.TabStop = False
        '
        'tabCounter
        '
        Me.tabCounter.Controls.Add(Me.TableLayoutPanel2)
        Me.tabCounter.Location = New System.Drawing.Point(4, 28)
        Me.tabCounter.Name = "tabCounter"
        Me.tabCounter.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCounter.Size = New System.Drawing.Size(711, 513)
        Me.tabCounter.TabIndex = 6
        Me.tabCounter.Text = "tabCounter"
        Me.tabCounter.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoScroll = True
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.comboCounterDisplay, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.checkCounterDisplay, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.comboCounter1to0OutputAction, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCounter1to0OutputAction, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.comboCounter0to1OutputAction, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel6, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel5, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel4, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCounterTreshold, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.flpCounterResetByInput, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCounterResetDays, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpCounterResetTime, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCounterResetTime, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.flpCounterResetDays, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCounterTreshold, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCounterBlockReader1, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCountUsers, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCounter0to1OutputAction, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.checkCounterResetByInput, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCounterTresholdRelay, 0, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 10
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(705, 507)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'comboCounterDisplay
        '
        Me.comboCounterDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCounterDisplay.Enabled = False
        Me.comboCounterDisplay.FormattingEnabled = True
        Me.comboCounterDisplay.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.comboCounterDisplay.Location = New System.Drawing.Point(198, 403)
        Me.comboCounterDisplay.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.comboCounterDisplay.Name = "comboCounterDisplay"
        Me.comboCounterDisplay.Size = New System.Drawing.Size(49, 24)
        Me.comboCounterDisplay.TabIndex = 26
        '
        'checkCounterDisplay
        '
        Me.checkCounterDisplay.AutoSize = True
        Me.checkCounterDisplay.Location = New System.Drawing.Point(3, 405)
        Me.checkCounterDisplay.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.checkCounterDisplay.Name = "checkCounterDisplay"
        Me.checkCounterDisplay.Size = New System.Drawing.Size(155, 20)
        Me.checkCounterDisplay.TabIndex = 25
        Me.checkCounterDisplay.Text = "checkCounterDisplay"
        Me.checkCounterDisplay.UseVisualStyleBackColor = True
        '
        'comboCounter1to0OutputAction
        '
        Me.comboCounter1to0OutputAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboCounter1to0OutputAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCounter1to0OutputAction.FormattingEnabled = True
        Me.comboCounter1to0OutputAction.Location = New System.Drawing.Point(198, 376)
        Me.comboCounter1to0OutputAction.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.comboCounter1to0OutputAction.Name = "comboCounter1to0OutputAction"
        Me.comboCounter1to0OutputAction.Size = New System.Drawing.Size(477, 24)
        Me.comboCounter1to0OutputAction.TabIndex = 24
        '
        'lblCounter1to0OutputAction
        '
        Me.lblCounter1to0OutputAction.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCounter1to0OutputAction.AutoSize = True
        Me.lblCounter1to0OutputAction.Location = New System.Drawing.Point(3, 378)
        Me.lblCounter1to0OutputAction.Name = "lblCounter1to0OutputAction"
        Me.lblCounter1to0OutputAction.Size = New System.Drawing.Size(168, 16)
        Me.lblCounter1to0OutputAction.TabIndex = 23
        Me.lblCounter1to0OutputAction.Text = "lblCounter1to0OutputAction"
        '
        'comboCounter0to1OutputAction
        '
        Me.comboCounter0to1OutputAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboCounter0to1OutputAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCounter0to1OutputAction.FormattingEnabled = True
        Me.comboCounter0to1OutputAction.Location = New System.Drawing.Point(198, 349)
        Me.comboCounter0to1OutputAction.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.comboCounter0to1OutputAction.Name = "comboCounter0to1OutputAction"
        Me.comboCounter0to1OutputAction.Size = New System.Drawing.Size(477, 24)
        Me.comboCounter0to1OutputAction.TabIndex = 16
        '
        'FlowLayoutPanel6
        '
        Me.FlowLayoutPanel6.AutoSize = True
        Me.FlowLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel6.Controls.Add(Me.checkCounterCountUsersWithAPB)
        Me.FlowLayoutPanel6.Controls.Add(Me.checkCounterCountUsersWithoutAPB)
        Me.FlowLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel6.Location = New System.Drawing.Point(198, 291)
        Me.FlowLayoutPanel6.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        Me.FlowLayoutPanel6.Size = New System.Drawing.Size(477, 52)
        Me.FlowLayoutPanel6.TabIndex = 18
        '
        'checkCounterCountUsersWithAPB
        '
        Me.checkCounterCountUsersWithAPB.AutoSize = True
        Me.checkCounterCountUsersWithAPB.Checked = True
        Me.checkCounterCountUsersWithAPB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkCounterCountUsersWithAPB.Location = New System.Drawing.Point(3, 3)
        Me.checkCounterCountUsersWithAPB.Name = "checkCounterCountUsersWithAPB"
        Me.checkCounterCountUsersWithAPB.Size = New System.Drawing.Size(232, 20)
        Me.checkCounterCountUsersWithAPB.TabIndex = 9
        Me.checkCounterCountUsersWithAPB.Text = "checkCounterCountUsersWithAPB"
        Me.checkCounterCountUsersWithAPB.UseVisualStyleBackColor = True
        '
        'checkCounterCountUsersWithoutAPB
        '
        Me.checkCounterCountUsersWithoutAPB.AutoSize = True
        Me.checkCounterCountUsersWithoutAPB.Checked = True
        Me.checkCounterCountUsersWithoutAPB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkCounterCountUsersWithoutAPB.Location = New System.Drawing.Point(3, 29)
        Me.checkCounterCountUsersWithoutAPB.Name = "checkCounterCountUsersWithoutAPB"
        Me.checkCounterCountUsersWithoutAPB.Size = New System.Drawing.Size(250, 20)
        Me.checkCounterCountUsersWithoutAPB.TabIndex = 13
        Me.checkCounterCountUsersWithoutAPB.Text = "checkCounterCountUsersWithoutAPB"
        Me.checkCounterCountUsersWithoutAPB.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.AutoSize = True
        Me.FlowLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel5.Controls.Add(Me.checkCounterBlockUsersWithAPB)
        Me.FlowLayoutPanel5.Controls.Add(Me.checkCounterBlockUsersWithoutAPB)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(198, 233)
        Me.FlowLayoutPanel5.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(477, 52)
        Me.FlowLayoutPanel5.TabIndex = 16
        '
        'checkCounterBlockUsersWithAPB
        '
        Me.checkCounterBlockUsersWithAPB.AutoSize = True
        Me.checkCounterBlockUsersWithAPB.Location = New System.Drawing.Point(3, 3)
        Me.checkCounterBlockUsersWithAPB.Name = "checkCounterBlockUsersWithAPB"
        Me.checkCounterBlockUsersWithAPB.Size = New System.Drawing.Size(232, 20)
        Me.checkCounterBlockUsersWithAPB.TabIndex = 9
        Me.checkCounterBlockUsersWithAPB.Text = "checkCounterBlockUsersWithAPB"
        Me.checkCounterBlockUsersWithAPB.UseVisualStyleBackColor = True
        '
        'checkCounterBlockUsersWithoutAPB
        '
        Me.checkCounterBlockUsersWithoutAPB.AutoSize = True
        Me.checkCounterBlockUsersWithoutAPB.Location = New System.Drawing.Point(3, 29)
        Me.checkCounterBlockUsersWithoutAPB.Name = "checkCounterBlockUsersWithoutAPB"
        Me.checkCounterBlockUsersWithoutAPB.Size = New System.Drawing.Size(250, 20)
        Me.checkCounterBlockUsersWithoutAPB.TabIndex = 13
        Me.checkCounterBlockUsersWithoutAPB.Text = "checkCounterBlockUsersWithoutAPB"
        Me.checkCounterBlockUsersWithoutAPB.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoSize = True
        Me.FlowLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel4.Controls.Add(Me.checkCounterTresholdRelay1)
        Me.FlowLayoutPanel4.Controls.Add(Me.checkCounterTresholdRelay2)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(198, 201)
        Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(477, 26)
        Me.FlowLayoutPanel4.TabIndex = 14
        '
        'checkCounterTresholdRelay1
        '
        Me.checkCounterTresholdRelay1.AutoSize = True
        Me.checkCounterTresholdRelay1.Location = New System.Drawing.Point(3, 3)
        Me.checkCounterTresholdRelay1.Name = "checkCounterTresholdRelay1"
        Me.checkCounterTresholdRelay1.Size = New System.Drawing.Size(206, 20)
        Me.checkCounterTresholdRelay1.TabIndex = 16
        Me.checkCounterTresholdRelay1.Text = "checkCounterTresholdRelay1"
        Me.checkCounterTresholdRelay1.UseVisualStyleBackColor = True
        '
        'checkCounterTresholdRelay2
        '
        Me.checkCounterTresholdRelay2.AutoSize = True
        Me.checkCounterTresholdRelay2.Location = New System.Drawing.Point(215, 3)
        Me.checkCounterTresholdRelay2.Name = "checkCounterTresholdRelay2"
        Me.checkCounterTresholdRelay2.Size = New System.Drawing.Size(206, 20)
        Me.checkCounterTresholdRelay2.TabIndex = 17
        Me.checkCounterTresholdRelay2.Text = "checkCounterTresholdRelay2"
        Me.checkCounterTresholdRelay2.UseVisualStyleBackColor = True
        '
        'lblCounterTreshold
        '
        Me.lblCounterTreshold.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCounterTreshold.AutoSize = True
        Me.lblCounterTreshold.Location = New System.Drawing.Point(3, 176)
        Me.lblCounterTreshold.Name = "lblCounterTreshold"
        Me.lblCounterTreshold.Size = New System.Drawing.Size(122, 16)
        Me.lblCounterTreshold.TabIndex = 11
        Me.lblCounterTreshold.Text = "lblCounterTreshold"
        '
        'flpCounterResetByInput
        '
        Me.flpCounterResetByInput.AutoSize = True
        Me.flpCounterResetByInput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpCounterResetByInput.Controls.Add(Me.rbCounterResetByInput1)
        Me.flpCounterResetByInput.Controls.Add(Me.rbCounterResetByInput2)
        Me.flpCounterResetByInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCounterResetByInput.Enabled = False
        Me.flpCounterResetByInput.Location = New System.Drawing.Point(198, 141)
        Me.flpCounterResetByInput.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.flpCounterResetByInput.Name = "flpCounterResetByInput"
        Me.flpCounterResetByInput.Size = New System.Drawing.Size(477, 26)
        Me.flpCounterResetByInput.TabIndex = 10
        '
        'rbCounterResetByInput1
        '
        Me.rbCounterResetByInput1.AutoSize = True
        Me.rbCounterResetByInput1.Location = New System.Drawing.Point(3, 3)
        Me.rbCounterResetByInput1.Name = "rbCounterResetByInput1"
        Me.rbCounterResetByInput1.Size = New System.Drawing.Size(171, 20)
        Me.rbCounterResetByInput1.TabIndex = 14
        Me.rbCounterResetByInput1.Text = "rbCounterResetByInput1"
        Me.rbCounterResetByInput1.UseVisualStyleBackColor = True
        '
        'rbCounterResetByInput2
        '
        Me.rbCounterResetByInput2.AutoSize = True
        Me.rbCounterResetByInput2.Location = New System.Drawing.Point(180, 3)
        Me.rbCounterResetByInput2.Name = "rbCounterResetByInput2"
        Me.rbCounterResetByInput2.Size = New System.Drawing.Size(171, 20)
        Me.rbCounterResetByInput2.TabIndex = 15
        Me.rbCounterResetByInput2.Text = "rbCounterResetByInput2"
        Me.rbCounterResetByInput2.UseVisualStyleBackColor = True
        '
        'lblCounterResetDays
        '
        Me.lblCounterResetDays.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCounterResetDays.AutoSize = True
        Me.lblCounterResetDays.Location = New System.Drawing.Point(3, 75)
        Me.lblCounterResetDays.Name = "lblCounterResetDays"
        Me.lblCounterResetDays.Size = New System.Drawing.Size(136, 16)
        Me.lblCounterResetDays.TabIndex = 5
        Me.lblCounterResetDays.Text = "lblCounterResetDays"
        '
        'dtpCounterResetTime
        '
        Me.dtpCounterResetTime.CustomFormat = "HH:mm"
        Me.dtpCounterResetTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCounterResetTime.Location = New System.Drawing.Point(198, 3)
        Me.dtpCounterResetTime.Name = "dtpCounterResetTime"
        Me.dtpCounterResetTime.ShowUpDown = True
        Me.dtpCounterResetTime.Size = New System.Drawing.Size(88, 22)
        Me.dtpCounterResetTime.TabIndex = 4
        Me.dtpCounterResetTime.Value = New Date(2012, 7, 21, 0, 0, 0, 0)
        '
        'lblCounterResetTime
        '
        Me.lblCounterResetTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCounterResetTime.AutoSize = True
        Me.lblCounterResetTime.Location = New System.Drawing.Point(3, 6)
        Me.lblCounterResetTime.Name = "lblCounterResetTime"
        Me.lblCounterResetTime.Size = New System.Drawing.Size(135, 16)
        Me.lblCounterResetTime.TabIndex = 0
        Me.lblCounterResetTime.Text = "lblCounterResetTime"
        '
        'flpCounterResetDays
        '
        Me.flpCounterResetDays.AutoSize = True
        Me.flpCounterResetDays.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpCounterResetDays.Controls.Add(Me.checkCounterResetDay1)
        Me.flpCounterResetDays.Controls.Add(Me.checkCounterResetDay2)
        Me.flpCounterResetDays.Controls.Add(Me.checkCounterResetDay3)
        Me.flpCounterResetDays.Controls.Add(Me.checkCounterResetDay4)
        Me.flpCounterResetDays.Controls.Add(Me.checkCounterResetDay5)
        Me.flpCounterResetDays.Controls.Add(Me.checkCounterResetDay6)
        Me.flpCounterResetDays.Controls.Add(Me.checkCounterResetDay7)
        Me.flpCounterResetDays.Controls.Add(Me.checkCounterResetDay8)
        Me.flpCounterResetDays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCounterResetDays.Location = New System.Drawing.Point(198, 31)
        Me.flpCounterResetDays.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.flpCounterResetDays.Name = "flpCounterResetDays"
        Me.flpCounterResetDays.Size = New System.Drawing.Size(477, 104)
        Me.flpCounterResetDays.TabIndex = 6
        '
        'checkCounterResetDay1
        '
        Me.checkCounterResetDay1.AutoSize = True
        Me.checkCounterResetDay1.Location = New System.Drawing.Point(3, 3)
        Me.checkCounterResetDay1.Name = "checkCounterResetDay1"
        Me.checkCounterResetDay1.Size = New System.Drawing.Size(177, 20)
        Me.checkCounterResetDay1.TabIndex = 9
        Me.checkCounterResetDay1.Tag = "2"
        Me.checkCounterResetDay1.Text = "checkCounterResetDay1"
        Me.checkCounterResetDay1.UseVisualStyleBackColor = True
        '
        'checkCounterResetDay2
        '
        Me.checkCounterResetDay2.AutoSize = True
        Me.checkCounterResetDay2.Location = New System.Drawing.Point(186, 3)
        Me.checkCounterResetDay2.Name = "checkCounterResetDay2"
        Me.checkCounterResetDay2.Size = New System.Drawing.Size(177, 20)
        Me.checkCounterResetDay2.TabIndex = 8
        Me.checkCounterResetDay2.Tag = "4"
        Me.checkCounterResetDay2.Text = "checkCounterResetDay2"
        Me.checkCounterResetDay2.UseVisualStyleBackColor = True
        '
        'checkCounterResetDay3
        '
        Me.checkCounterResetDay3.AutoSize = True
        Me.checkCounterResetDay3.Location = New System.Drawing.Point(3, 29)
        Me.checkCounterResetDay3.Name = "checkCounterResetDay3"
        Me.checkCounterResetDay3.Size = New System.Drawing.Size(177, 20)
        Me.checkCounterResetDay3.TabIndex = 10
        Me.checkCounterResetDay3.Tag = "8"
        Me.checkCounterResetDay3.Text = "checkCounterResetDay3"
        Me.checkCounterResetDay3.UseVisualStyleBackColor = True
        '
        'checkCounterResetDay4
        '
        Me.checkCounterResetDay4.AutoSize = True
        Me.checkCounterResetDay4.Location = New System.Drawing.Point(186, 29)
        Me.checkCounterResetDay4.Name = "checkCounterResetDay4"
        Me.checkCounterResetDay4.Size = New System.Drawing.Size(177, 20)
        Me.checkCounterResetDay4.TabIndex = 11
        Me.checkCounterResetDay4.Tag = "16"
        Me.checkCounterResetDay4.Text = "checkCounterResetDay4"
        Me.checkCounterResetDay4.UseVisualStyleBackColor = True
        '
        'checkCounterResetDay5
        '
        Me.checkCounterResetDay5.AutoSize = True
        Me.checkCounterResetDay5.Location = New System.Drawing.Point(3, 55)
        Me.checkCounterResetDay5.Name = "checkCounterResetDay5"
        Me.checkCounterResetDay5.Size = New System.Drawing.Size(177, 20)
        Me.checkCounterResetDay5.TabIndex = 12
        Me.checkCounterResetDay5.Tag = "32"
        Me.checkCounterResetDay5.Text = "checkCounterResetDay5"
        Me.checkCounterResetDay5.UseVisualStyleBackColor = True
        '
        'checkCounterResetDay6
        '
        Me.checkCounterResetDay6.AutoSize = True
        Me.checkCounterResetDay6.Location = New System.Drawing.Point(186, 55)
        Me.checkCounterResetDay6.Name = "checkCounterResetDay6"
        Me.checkCounterResetDay6.Size = New System.Drawing.Size(177, 20)
        Me.checkCounterResetDay6.TabIndex = 13
        Me.checkCounterResetDay6.Tag = "64"
        Me.checkCounterResetDay6.Text = "checkCounterResetDay6"
        Me.checkCounterResetDay6.UseVisualStyleBackColor = True
        '
        'checkCounterResetDay7
        '
        Me.checkCounterResetDay7.AutoSize = True
        Me.checkCounterResetDay7.Location = New System.Drawing.Point(3, 81)
        Me.checkCounterResetDay7.Name = "checkCounterResetDay7"
        Me.checkCounterResetDay7.Size = New System.Drawing.Size(177, 20)
        Me.checkCounterResetDay7.TabIndex = 14
        Me.checkCounterResetDay7.Tag = "128"
        Me.checkCounterResetDay7.Text = "checkCounterResetDay7"
        Me.checkCounterResetDay7.UseVisualStyleBackColor = True
        '
        'checkCounterResetDay8
        '
        Me.checkCounterResetDay8.AutoSize = True
        Me.checkCounterResetDay8.Location = New System.Drawing.Point(186, 81)
        Me.checkCounterResetDay8.Name = "checkCounterResetDay8"
        Me.checkCounterResetDay8.Size = New System.Drawing.Size(177, 20)
        Me.checkCounterResetDay8.TabIndex = 15
        Me.checkCounterResetDay8.Tag = "1"
        Me.checkCounterResetDay8.Text = "checkCounterResetDay8"
        Me.checkCounterResetDay8.UseVisualStyleBackColor = True
        '
        'txtCounterTreshold
        '
        Me.txtCounterTreshold.Location = New System.Drawing.Point(198, 173)
        Me.txtCounterTreshold.MaxLength = 5
        Me.txtCounterTreshold.Name = "txtCounterTreshold"
        Me.txtCounterTreshold.Size = New System.Drawing.Size(68, 22)
        Me.txtCounterTreshold.TabIndex = 12
        Me.txtCounterTreshold.Text = "1000"
        Me.txtCounterTreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCounterBlockReader1
        '
        Me.lblCounterBlockReader1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCounterBlockReader1.AutoSize = True
        Me.lblCounterBlockReader1.Location = New System.Drawing.Point(3, 251)
        Me.lblCounterBlockReader1.Name = "lblCounterBlockReader1"
        Me.lblCounterBlockReader1.Size = New System.Drawing.Size(155, 16)
        Me.lblCounterBlockReader1.TabIndex = 15
        Me.lblCounterBlockReader1.Text = "lblCounterBlockReader1"
        '
        'lblCountUsers
        '
        Me.lblCountUsers.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCountUsers.AutoSize = True
        Me.lblCountUsers.Location = New System.Drawing.Point(3, 309)
        Me.lblCountUsers.Name = "lblCountUsers"
        Me.lblCountUsers.Size = New System.Drawing.Size(92, 16)
        Me.lblCountUsers.TabIndex = 17
        Me.lblCountUsers.Text = "lblCountUsers"
        '
        'lblCounter0to1OutputAction
        '
        Me.lblCounter0to1OutputAction.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCounter0to1OutputAction.AutoSize = True
        Me.lblCounter0to1OutputAction.Location = New System.Drawing.Point(3, 351)
        Me.lblCounter0to1OutputAction.Name = "lblCounter0to1OutputAction"
        Me.lblCounter0to1OutputAction.Size = New System.Drawing.Size(168, 16)
        Me.lblCounter0to1OutputAction.TabIndex = 19
        Me.lblCounter0to1OutputAction.Text = "lblCounter0to1OutputAction"
        '
        'checkCounterResetByInput
        '
        Me.checkCounterResetByInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkCounterResetByInput.AutoSize = True
        Me.checkCounterResetByInput.Location = New System.Drawing.Point(3, 144)
        Me.checkCounterResetByInput.Name = "checkCounterResetByInput"
        Me.checkCounterResetByInput.Size = New System.Drawing.Size(189, 20)
        Me.checkCounterResetByInput.TabIndex = 21
        Me.checkCounterResetByInput.Text = "checkCounterResetByInput"
        Me.checkCounterResetByInput.UseVisualStyleBackColor = True
        '
        'lblCounterTresholdRelay
        '
        Me.lblCounterTresholdRelay.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCounterTresholdRelay.AutoSize = True
        Me.lblCounterTresholdRelay.Location = New System.Drawing.Point(3, 206)
        Me.lblCounterTresholdRelay.Name = "lblCounterTresholdRelay"
        Me.lblCounterTresholdRelay.Size = New System.Drawing.Size(158, 16)
        Me.lblCounterTresholdRelay.TabIndex = 27
        Me.lblCounterTresholdRelay.Text = "lblCounterTresholdRelay"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 568)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tabEWS, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnChange, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(725, 603)
        Me.TableLayoutPanel1.TabIndex = 158
        '
        'frmEWS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(725, 603)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmEWS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.gbLocal.ResumeLayout(False)
        Me.gbLocal.PerformLayout()
        Me.gbControllerTimeZone.ResumeLayout(False)
        Me.gbControllerTimeZone.PerformLayout()
        Me.tabEWS.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.tabBasic.PerformLayout()
        Me.tabTZ.ResumeLayout(False)
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHolidays.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.dgvHR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHolidays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAdvanced.ResumeLayout(False)
        Me.tlpAdvanced.ResumeLayout(False)
        Me.tlpAdvanced.PerformLayout()
        Me.flpMantrapDoors.ResumeLayout(False)
        Me.flpMantrapDoors.PerformLayout()
        Me.tabAPB.ResumeLayout(False)
        Me.gbAPB2.ResumeLayout(False)
        Me.gbAPB2.PerformLayout()
        Me.groupAPB2.ResumeLayout(False)
        Me.groupAPB2.PerformLayout()
        Me.groupAPB_FI2.ResumeLayout(False)
        Me.groupAPB_FI2.PerformLayout()
        Me.groupEntry2.ResumeLayout(False)
        Me.groupEntry2.PerformLayout()
        Me.gbAPB1.ResumeLayout(False)
        Me.gbAPB1.PerformLayout()
        Me.groupAPB1.ResumeLayout(False)
        Me.groupAPB1.PerformLayout()
        Me.groupEntry1.ResumeLayout(False)
        Me.groupEntry1.PerformLayout()
        Me.groupAPB_FI1.ResumeLayout(False)
        Me.groupAPB_FI1.PerformLayout()
        Me.tabFloors.ResumeLayout(False)
        Me.tlpFloors.ResumeLayout(False)
        Me.tlpFloors.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFloors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCounter.ResumeLayout(False)
        Me.tabCounter.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.FlowLayoutPanel6.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.flpCounterResetByInput.ResumeLayout(False)
        Me.flpCounterResetByInput.PerformLayout()
        Me.flpCounterResetDays.ResumeLayout(False)
        Me.flpCounterResetDays.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
