<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDoor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtClose = New System.Windows.Forms.TextBox()
        Me.txtAlarm = New System.Windows.Forms.TextBox()
        Me.chkEnable = New System.Windows.Forms.CheckBox()
        Me.dgvTZ = New System.Windows.Forms.DataGridView()
        Me.cbLegaly8 = New System.Windows.Forms.CheckBox()
        Me.cbLegaly7 = New System.Windows.Forms.CheckBox()
        Me.cbLegaly6 = New System.Windows.Forms.CheckBox()
        Me.cbLegaly5 = New System.Windows.Forms.CheckBox()
        Me.cbLegaly4 = New System.Windows.Forms.CheckBox()
        Me.cbLegaly3 = New System.Windows.Forms.CheckBox()
        Me.cbLegaly2 = New System.Windows.Forms.CheckBox()
        Me.cbLegaly1 = New System.Windows.Forms.CheckBox()
        Me.rbDSNO = New System.Windows.Forms.RadioButton()
        Me.rbDSNC = New System.Windows.Forms.RadioButton()
        Me.tabDoor = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkDoorEnabledByTZ = New System.Windows.Forms.CheckBox()
        Me.checkPBEnabledByTZ = New System.Windows.Forms.CheckBox()
        Me.cbPBEnable = New System.Windows.Forms.CheckBox()
        Me.lblPBType = New System.Windows.Forms.Label()
        Me.rbPBNO = New System.Windows.Forms.RadioButton()
        Me.rbPBNC = New System.Windows.Forms.RadioButton()
        Me.chkEnableSensor = New System.Windows.Forms.CheckBox()
        Me.lblDSType = New System.Windows.Forms.Label()
        Me.txtLock = New System.Windows.Forms.TextBox()
        Me.tabAux = New System.Windows.Forms.TabPage()
        Me.cbPBO8 = New System.Windows.Forms.CheckBox()
        Me.cbPBO7 = New System.Windows.Forms.CheckBox()
        Me.cbPBO6 = New System.Windows.Forms.CheckBox()
        Me.cbPBO5 = New System.Windows.Forms.CheckBox()
        Me.cbPBO4 = New System.Windows.Forms.CheckBox()
        Me.cbPBO3 = New System.Windows.Forms.CheckBox()
        Me.cbPBO2 = New System.Windows.Forms.CheckBox()
        Me.cbPBO1 = New System.Windows.Forms.CheckBox()
        Me.cbDI2 = New System.Windows.Forms.CheckBox()
        Me.cbDI1 = New System.Windows.Forms.CheckBox()
        Me.cbDI3 = New System.Windows.Forms.CheckBox()
        Me.cbDI4 = New System.Windows.Forms.CheckBox()
        Me.cbDI5 = New System.Windows.Forms.CheckBox()
        Me.cbDI6 = New System.Windows.Forms.CheckBox()
        Me.cbDI7 = New System.Windows.Forms.CheckBox()
        Me.cbDI8 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tabTZ = New System.Windows.Forms.TabPage()
        Me.tabAlarm = New System.Windows.Forms.TabPage()
        Me.rbDeactFO_ByFOSetting = New System.Windows.Forms.RadioButton()
        Me.cbLeft1 = New System.Windows.Forms.CheckBox()
        Me.cbForced3 = New System.Windows.Forms.CheckBox()
        Me.cbForced4 = New System.Windows.Forms.CheckBox()
        Me.cbForced2 = New System.Windows.Forms.CheckBox()
        Me.cbForced5 = New System.Windows.Forms.CheckBox()
        Me.cbForced1 = New System.Windows.Forms.CheckBox()
        Me.cbForced6 = New System.Windows.Forms.CheckBox()
        Me.cbForced7 = New System.Windows.Forms.CheckBox()
        Me.cbLeft8 = New System.Windows.Forms.CheckBox()
        Me.cbAjar1 = New System.Windows.Forms.CheckBox()
        Me.cbLeft7 = New System.Windows.Forms.CheckBox()
        Me.cbAjar8 = New System.Windows.Forms.CheckBox()
        Me.cbAjar2 = New System.Windows.Forms.CheckBox()
        Me.cbLeft6 = New System.Windows.Forms.CheckBox()
        Me.cbAjar3 = New System.Windows.Forms.CheckBox()
        Me.cbForced8 = New System.Windows.Forms.CheckBox()
        Me.cbLeft5 = New System.Windows.Forms.CheckBox()
        Me.cbAjar4 = New System.Windows.Forms.CheckBox()
        Me.cbAjar7 = New System.Windows.Forms.CheckBox()
        Me.cbLeft4 = New System.Windows.Forms.CheckBox()
        Me.cbAjar5 = New System.Windows.Forms.CheckBox()
        Me.cbLeft3 = New System.Windows.Forms.CheckBox()
        Me.cbAjar6 = New System.Windows.Forms.CheckBox()
        Me.cbLeft2 = New System.Windows.Forms.CheckBox()
        Me.rbDeactFO_ByDoorSensor = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblOutputs = New System.Windows.Forms.Label()
        Me.flpLegalyOpenActivateOutput = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpPushButtonPressedActivate = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblInputs = New System.Windows.Forms.Label()
        Me.flpDisableDoorByInput = New System.Windows.Forms.FlowLayoutPanel()
        Me.DoorEnabled = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PBEnabled = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FreeAccess = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Zone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TZName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Start = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAlarmOutputs = New System.Windows.Forms.Label()
        Me.flpDoorForcedOutput = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpDoorLeftOpenOutput = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpDoorOpenTooLongOutput = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel9 = New System.Windows.Forms.FlowLayoutPanel()
        Me.comboCameras = New System.Windows.Forms.ComboBox()
        Me.lblCamera = New System.Windows.Forms.Label()
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDoor.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.tabAux.SuspendLayout()
        Me.tabTZ.SuspendLayout()
        Me.tabAlarm.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.flpLegalyOpenActivateOutput.SuspendLayout()
        Me.flpPushButtonPressedActivate.SuspendLayout()
        Me.flpDisableDoorByInput.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.flpDoorForcedOutput.SuspendLayout()
        Me.flpDoorLeftOpenOutput.SuspendLayout()
        Me.flpDoorOpenTooLongOutput.SuspendLayout()
        Me.FlowLayoutPanel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.SystemColors.Control
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(4, 7)
        Me.lblName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(59, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "lblName"
        '
        'txtName
        '
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtName.Location = New System.Drawing.Point(113, 4)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(637, 22)
        Me.txtName.TabIndex = 0
        '
        'lblType
        '
        Me.lblType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblType.AutoSize = True
        Me.lblType.BackColor = System.Drawing.SystemColors.Control
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblType.Location = New System.Drawing.Point(4, 63)
        Me.lblType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(54, 16)
        Me.lblType.TabIndex = 2
        Me.lblType.Text = "lblType"
        '
        'cboType
        '
        Me.cboType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.IntegralHeight = False
        Me.cboType.Items.AddRange(New Object() {"Door", "Barrier gate", "Folding door (drive through)", "Folding door (walk through)", "Road block", "Tripod turnstile"})
        Me.cboType.Location = New System.Drawing.Point(112, 59)
        Me.cboType.MaxLength = 20
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(639, 24)
        Me.cboType.TabIndex = 1
        '
        'btnChange
        '
        Me.btnChange.AutoSize = True
        Me.btnChange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChange.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(685, 428)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(86, 32)
        Me.btnChange.TabIndex = 1
        Me.btnChange.TabStop = False
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 93)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 16)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Label3"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 123)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 16)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Label4"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(4, 153)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Label5"
        '
        'txtClose
        '
        Me.txtClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtClose.Location = New System.Drawing.Point(4, 4)
        Me.txtClose.Margin = New System.Windows.Forms.Padding(4)
        Me.txtClose.MaxLength = 3
        Me.txtClose.Name = "txtClose"
        Me.txtClose.Size = New System.Drawing.Size(51, 22)
        Me.txtClose.TabIndex = 3
        '
        'txtAlarm
        '
        Me.txtAlarm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtAlarm.Location = New System.Drawing.Point(4, 4)
        Me.txtAlarm.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlarm.MaxLength = 3
        Me.txtAlarm.Name = "txtAlarm"
        Me.txtAlarm.Size = New System.Drawing.Size(51, 22)
        Me.txtAlarm.TabIndex = 4
        '
        'chkEnable
        '
        Me.chkEnable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkEnable.AutoSize = True
        Me.chkEnable.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnable.Location = New System.Drawing.Point(3, 33)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Size = New System.Drawing.Size(91, 20)
        Me.chkEnable.TabIndex = 7
        Me.chkEnable.Text = "chkEnable"
        Me.chkEnable.UseVisualStyleBackColor = False
        '
        'dgvTZ
        '
        Me.dgvTZ.AllowUserToAddRows = False
        Me.dgvTZ.AllowUserToDeleteRows = False
        Me.dgvTZ.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.dgvTZ.ColumnHeadersHeight = 50
        Me.dgvTZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DoorEnabled, Me.PBEnabled, Me.FreeAccess, Me.Zone, Me.TZName, Me.Start, Me.TEnd})
        Me.dgvTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTZ.Location = New System.Drawing.Point(0, 0)
        Me.dgvTZ.Name = "dgvTZ"
        Me.dgvTZ.RowHeadersVisible = False
        Me.dgvTZ.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvTZ.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTZ.RowTemplate.Height = 18
        Me.dgvTZ.Size = New System.Drawing.Size(760, 387)
        Me.dgvTZ.TabIndex = 12
        '
        'cbLegaly8
        '
        Me.cbLegaly8.AutoSize = True
        Me.cbLegaly8.Location = New System.Drawing.Point(283, 3)
        Me.cbLegaly8.Name = "cbLegaly8"
        Me.cbLegaly8.Size = New System.Drawing.Size(34, 20)
        Me.cbLegaly8.TabIndex = 7
        Me.cbLegaly8.Text = "8"
        Me.cbLegaly8.UseVisualStyleBackColor = True
        '
        'cbLegaly7
        '
        Me.cbLegaly7.AutoSize = True
        Me.cbLegaly7.Location = New System.Drawing.Point(243, 3)
        Me.cbLegaly7.Name = "cbLegaly7"
        Me.cbLegaly7.Size = New System.Drawing.Size(34, 20)
        Me.cbLegaly7.TabIndex = 6
        Me.cbLegaly7.Text = "7"
        Me.cbLegaly7.UseVisualStyleBackColor = True
        '
        'cbLegaly6
        '
        Me.cbLegaly6.AutoSize = True
        Me.cbLegaly6.Location = New System.Drawing.Point(203, 3)
        Me.cbLegaly6.Name = "cbLegaly6"
        Me.cbLegaly6.Size = New System.Drawing.Size(34, 20)
        Me.cbLegaly6.TabIndex = 5
        Me.cbLegaly6.Text = "6"
        Me.cbLegaly6.UseVisualStyleBackColor = True
        '
        'cbLegaly5
        '
        Me.cbLegaly5.AutoSize = True
        Me.cbLegaly5.Location = New System.Drawing.Point(163, 3)
        Me.cbLegaly5.Name = "cbLegaly5"
        Me.cbLegaly5.Size = New System.Drawing.Size(34, 20)
        Me.cbLegaly5.TabIndex = 4
        Me.cbLegaly5.Text = "5"
        Me.cbLegaly5.UseVisualStyleBackColor = True
        '
        'cbLegaly4
        '
        Me.cbLegaly4.AutoSize = True
        Me.cbLegaly4.Location = New System.Drawing.Point(123, 3)
        Me.cbLegaly4.Name = "cbLegaly4"
        Me.cbLegaly4.Size = New System.Drawing.Size(34, 20)
        Me.cbLegaly4.TabIndex = 3
        Me.cbLegaly4.Text = "4"
        Me.cbLegaly4.UseVisualStyleBackColor = True
        '
        'cbLegaly3
        '
        Me.cbLegaly3.AutoSize = True
        Me.cbLegaly3.Location = New System.Drawing.Point(83, 3)
        Me.cbLegaly3.Name = "cbLegaly3"
        Me.cbLegaly3.Size = New System.Drawing.Size(34, 20)
        Me.cbLegaly3.TabIndex = 2
        Me.cbLegaly3.Text = "3"
        Me.cbLegaly3.UseVisualStyleBackColor = True
        '
        'cbLegaly2
        '
        Me.cbLegaly2.AutoSize = True
        Me.cbLegaly2.Location = New System.Drawing.Point(43, 3)
        Me.cbLegaly2.Name = "cbLegaly2"
        Me.cbLegaly2.Size = New System.Drawing.Size(34, 20)
        Me.cbLegaly2.TabIndex = 1
        Me.cbLegaly2.Tag = "2"
        Me.cbLegaly2.Text = "2"
        Me.cbLegaly2.UseVisualStyleBackColor = True
        '
        'cbLegaly1
        '
        Me.cbLegaly1.AutoSize = True
        Me.cbLegaly1.Location = New System.Drawing.Point(3, 3)
        Me.cbLegaly1.Name = "cbLegaly1"
        Me.cbLegaly1.Size = New System.Drawing.Size(34, 20)
        Me.cbLegaly1.TabIndex = 0
        Me.cbLegaly1.Text = "1"
        Me.cbLegaly1.UseVisualStyleBackColor = True
        '
        'rbDSNO
        '
        Me.rbDSNO.AutoSize = True
        Me.rbDSNO.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbDSNO.Location = New System.Drawing.Point(67, 0)
        Me.rbDSNO.Margin = New System.Windows.Forms.Padding(22, 0, 0, 0)
        Me.rbDSNO.Name = "rbDSNO"
        Me.rbDSNO.Size = New System.Drawing.Size(46, 20)
        Me.rbDSNO.TabIndex = 1
        Me.rbDSNO.Text = "NO"
        Me.rbDSNO.UseVisualStyleBackColor = True
        '
        'rbDSNC
        '
        Me.rbDSNC.AutoSize = True
        Me.rbDSNC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbDSNC.Checked = True
        Me.rbDSNC.Location = New System.Drawing.Point(0, 0)
        Me.rbDSNC.Margin = New System.Windows.Forms.Padding(0)
        Me.rbDSNC.Name = "rbDSNC"
        Me.rbDSNC.Size = New System.Drawing.Size(45, 20)
        Me.rbDSNC.TabIndex = 0
        Me.rbDSNC.TabStop = True
        Me.rbDSNC.Text = "NC"
        Me.rbDSNC.UseVisualStyleBackColor = True
        '
        'tabDoor
        '
        Me.tabDoor.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TableLayoutPanel1.SetColumnSpan(Me.tabDoor, 2)
        Me.tabDoor.Controls.Add(Me.tabBasic)
        Me.tabDoor.Controls.Add(Me.tabAux)
        Me.tabDoor.Controls.Add(Me.tabTZ)
        Me.tabDoor.Controls.Add(Me.tabAlarm)
        Me.tabDoor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDoor.Location = New System.Drawing.Point(3, 3)
        Me.tabDoor.Name = "tabDoor"
        Me.tabDoor.SelectedIndex = 0
        Me.tabDoor.Size = New System.Drawing.Size(768, 419)
        Me.tabDoor.TabIndex = 0
        '
        'tabBasic
        '
        Me.tabBasic.BackColor = System.Drawing.Color.Transparent
        Me.tabBasic.Controls.Add(Me.TableLayoutPanel2)
        Me.tabBasic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabBasic.Location = New System.Drawing.Point(4, 28)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(760, 387)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "tabBasic"
        Me.tabBasic.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(62, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 48
        Me.Label11.Text = "Label11"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(62, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 16)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "Label6"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(62, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 16)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Label2"
        '
        'chkDoorEnabledByTZ
        '
        Me.chkDoorEnabledByTZ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDoorEnabledByTZ.AutoSize = True
        Me.chkDoorEnabledByTZ.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoorEnabledByTZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDoorEnabledByTZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoorEnabledByTZ.Location = New System.Drawing.Point(112, 33)
        Me.chkDoorEnabledByTZ.Name = "chkDoorEnabledByTZ"
        Me.chkDoorEnabledByTZ.Size = New System.Drawing.Size(162, 20)
        Me.chkDoorEnabledByTZ.TabIndex = 45
        Me.chkDoorEnabledByTZ.Text = "chkDoorEnabledByTZ"
        Me.chkDoorEnabledByTZ.UseVisualStyleBackColor = False
        '
        'checkPBEnabledByTZ
        '
        Me.checkPBEnabledByTZ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkPBEnabledByTZ.AutoSize = True
        Me.checkPBEnabledByTZ.BackColor = System.Drawing.SystemColors.Control
        Me.checkPBEnabledByTZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkPBEnabledByTZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkPBEnabledByTZ.Location = New System.Drawing.Point(112, 248)
        Me.checkPBEnabledByTZ.Name = "checkPBEnabledByTZ"
        Me.checkPBEnabledByTZ.Size = New System.Drawing.Size(165, 20)
        Me.checkPBEnabledByTZ.TabIndex = 44
        Me.checkPBEnabledByTZ.Text = "checkPBEnabledByTZ"
        Me.checkPBEnabledByTZ.UseVisualStyleBackColor = False
        '
        'cbPBEnable
        '
        Me.cbPBEnable.AutoSize = True
        Me.cbPBEnable.BackColor = System.Drawing.SystemColors.Control
        Me.cbPBEnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbPBEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbPBEnable.Location = New System.Drawing.Point(3, 248)
        Me.cbPBEnable.Name = "cbPBEnable"
        Me.cbPBEnable.Size = New System.Drawing.Size(103, 20)
        Me.cbPBEnable.TabIndex = 9
        Me.cbPBEnable.Text = "cbPBEnable"
        Me.cbPBEnable.UseVisualStyleBackColor = False
        '
        'lblPBType
        '
        Me.lblPBType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPBType.AutoSize = True
        Me.lblPBType.BackColor = System.Drawing.SystemColors.Control
        Me.lblPBType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblPBType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPBType.Location = New System.Drawing.Point(4, 225)
        Me.lblPBType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPBType.Name = "lblPBType"
        Me.lblPBType.Size = New System.Drawing.Size(72, 16)
        Me.lblPBType.TabIndex = 42
        Me.lblPBType.Text = "lblPBType"
        '
        'rbPBNO
        '
        Me.rbPBNO.AutoSize = True
        Me.rbPBNO.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbPBNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbPBNO.Location = New System.Drawing.Point(68, 3)
        Me.rbPBNO.Margin = New System.Windows.Forms.Padding(22, 3, 3, 3)
        Me.rbPBNO.Name = "rbPBNO"
        Me.rbPBNO.Size = New System.Drawing.Size(41, 17)
        Me.rbPBNO.TabIndex = 1
        Me.rbPBNO.Text = "NO"
        Me.rbPBNO.UseVisualStyleBackColor = True
        '
        'rbPBNC
        '
        Me.rbPBNC.AutoSize = True
        Me.rbPBNC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbPBNC.Checked = True
        Me.rbPBNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rbPBNC.Location = New System.Drawing.Point(3, 3)
        Me.rbPBNC.Name = "rbPBNC"
        Me.rbPBNC.Size = New System.Drawing.Size(40, 17)
        Me.rbPBNC.TabIndex = 0
        Me.rbPBNC.TabStop = True
        Me.rbPBNC.Text = "NC"
        Me.rbPBNC.UseVisualStyleBackColor = True
        '
        'chkEnableSensor
        '
        Me.chkEnableSensor.AutoSize = True
        Me.chkEnableSensor.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnableSensor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkEnableSensor, 2)
        Me.chkEnableSensor.Location = New System.Drawing.Point(3, 179)
        Me.chkEnableSensor.Name = "chkEnableSensor"
        Me.chkEnableSensor.Size = New System.Drawing.Size(134, 20)
        Me.chkEnableSensor.TabIndex = 5
        Me.chkEnableSensor.Text = "chkEnableSensor"
        Me.chkEnableSensor.UseVisualStyleBackColor = False
        '
        'lblDSType
        '
        Me.lblDSType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDSType.AutoSize = True
        Me.lblDSType.BackColor = System.Drawing.SystemColors.Control
        Me.lblDSType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblDSType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDSType.Location = New System.Drawing.Point(4, 204)
        Me.lblDSType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDSType.Name = "lblDSType"
        Me.lblDSType.Size = New System.Drawing.Size(73, 16)
        Me.lblDSType.TabIndex = 37
        Me.lblDSType.Text = "lblDSType"
        '
        'txtLock
        '
        Me.txtLock.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtLock.Location = New System.Drawing.Point(4, 4)
        Me.txtLock.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLock.MaxLength = 3
        Me.txtLock.Name = "txtLock"
        Me.txtLock.Size = New System.Drawing.Size(51, 22)
        Me.txtLock.TabIndex = 2
        '
        'tabAux
        '
        Me.tabAux.BackColor = System.Drawing.Color.Transparent
        Me.tabAux.Controls.Add(Me.TableLayoutPanel3)
        Me.tabAux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabAux.Location = New System.Drawing.Point(4, 28)
        Me.tabAux.Name = "tabAux"
        Me.tabAux.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAux.Size = New System.Drawing.Size(760, 387)
        Me.tabAux.TabIndex = 1
        Me.tabAux.Text = "tabAux"
        Me.tabAux.UseVisualStyleBackColor = True
        '
        'cbPBO8
        '
        Me.cbPBO8.AutoSize = True
        Me.cbPBO8.Location = New System.Drawing.Point(283, 3)
        Me.cbPBO8.Name = "cbPBO8"
        Me.cbPBO8.Size = New System.Drawing.Size(34, 20)
        Me.cbPBO8.TabIndex = 39
        Me.cbPBO8.Tag = "8"
        Me.cbPBO8.Text = "8"
        Me.cbPBO8.UseVisualStyleBackColor = True
        '
        'cbPBO7
        '
        Me.cbPBO7.AutoSize = True
        Me.cbPBO7.Location = New System.Drawing.Point(243, 3)
        Me.cbPBO7.Name = "cbPBO7"
        Me.cbPBO7.Size = New System.Drawing.Size(34, 20)
        Me.cbPBO7.TabIndex = 38
        Me.cbPBO7.Tag = "7"
        Me.cbPBO7.Text = "7"
        Me.cbPBO7.UseVisualStyleBackColor = True
        '
        'cbPBO6
        '
        Me.cbPBO6.AutoSize = True
        Me.cbPBO6.Location = New System.Drawing.Point(203, 3)
        Me.cbPBO6.Name = "cbPBO6"
        Me.cbPBO6.Size = New System.Drawing.Size(34, 20)
        Me.cbPBO6.TabIndex = 37
        Me.cbPBO6.Tag = "6"
        Me.cbPBO6.Text = "6"
        Me.cbPBO6.UseVisualStyleBackColor = True
        '
        'cbPBO5
        '
        Me.cbPBO5.AutoSize = True
        Me.cbPBO5.Location = New System.Drawing.Point(163, 3)
        Me.cbPBO5.Name = "cbPBO5"
        Me.cbPBO5.Size = New System.Drawing.Size(34, 20)
        Me.cbPBO5.TabIndex = 36
        Me.cbPBO5.Tag = "5"
        Me.cbPBO5.Text = "5"
        Me.cbPBO5.UseVisualStyleBackColor = True
        '
        'cbPBO4
        '
        Me.cbPBO4.AutoSize = True
        Me.cbPBO4.Location = New System.Drawing.Point(123, 3)
        Me.cbPBO4.Name = "cbPBO4"
        Me.cbPBO4.Size = New System.Drawing.Size(34, 20)
        Me.cbPBO4.TabIndex = 35
        Me.cbPBO4.Tag = "4"
        Me.cbPBO4.Text = "4"
        Me.cbPBO4.UseVisualStyleBackColor = True
        '
        'cbPBO3
        '
        Me.cbPBO3.AutoSize = True
        Me.cbPBO3.Location = New System.Drawing.Point(83, 3)
        Me.cbPBO3.Name = "cbPBO3"
        Me.cbPBO3.Size = New System.Drawing.Size(34, 20)
        Me.cbPBO3.TabIndex = 34
        Me.cbPBO3.Tag = "3"
        Me.cbPBO3.Text = "3"
        Me.cbPBO3.UseVisualStyleBackColor = True
        '
        'cbPBO2
        '
        Me.cbPBO2.AutoSize = True
        Me.cbPBO2.Location = New System.Drawing.Point(43, 3)
        Me.cbPBO2.Name = "cbPBO2"
        Me.cbPBO2.Size = New System.Drawing.Size(34, 20)
        Me.cbPBO2.TabIndex = 33
        Me.cbPBO2.Tag = "2"
        Me.cbPBO2.Text = "2"
        Me.cbPBO2.UseVisualStyleBackColor = True
        '
        'cbPBO1
        '
        Me.cbPBO1.AutoSize = True
        Me.cbPBO1.Location = New System.Drawing.Point(3, 3)
        Me.cbPBO1.Name = "cbPBO1"
        Me.cbPBO1.Size = New System.Drawing.Size(34, 20)
        Me.cbPBO1.TabIndex = 32
        Me.cbPBO1.Tag = "1"
        Me.cbPBO1.Text = "1"
        Me.cbPBO1.UseVisualStyleBackColor = True
        '
        'cbDI2
        '
        Me.cbDI2.AutoSize = True
        Me.cbDI2.Location = New System.Drawing.Point(283, 3)
        Me.cbDI2.Name = "cbDI2"
        Me.cbDI2.Size = New System.Drawing.Size(34, 20)
        Me.cbDI2.TabIndex = 34
        Me.cbDI2.Text = "2"
        Me.cbDI2.UseVisualStyleBackColor = True
        '
        'cbDI1
        '
        Me.cbDI1.AutoSize = True
        Me.cbDI1.Location = New System.Drawing.Point(3, 3)
        Me.cbDI1.Name = "cbDI1"
        Me.cbDI1.Size = New System.Drawing.Size(34, 20)
        Me.cbDI1.TabIndex = 33
        Me.cbDI1.Text = "1"
        Me.cbDI1.UseVisualStyleBackColor = True
        '
        'cbDI3
        '
        Me.cbDI3.AutoSize = True
        Me.cbDI3.Location = New System.Drawing.Point(243, 3)
        Me.cbDI3.Name = "cbDI3"
        Me.cbDI3.Size = New System.Drawing.Size(34, 20)
        Me.cbDI3.TabIndex = 35
        Me.cbDI3.Text = "3"
        Me.cbDI3.UseVisualStyleBackColor = True
        '
        'cbDI4
        '
        Me.cbDI4.AutoSize = True
        Me.cbDI4.Location = New System.Drawing.Point(203, 3)
        Me.cbDI4.Name = "cbDI4"
        Me.cbDI4.Size = New System.Drawing.Size(34, 20)
        Me.cbDI4.TabIndex = 36
        Me.cbDI4.Text = "4"
        Me.cbDI4.UseVisualStyleBackColor = True
        '
        'cbDI5
        '
        Me.cbDI5.AutoSize = True
        Me.cbDI5.Location = New System.Drawing.Point(163, 3)
        Me.cbDI5.Name = "cbDI5"
        Me.cbDI5.Size = New System.Drawing.Size(34, 20)
        Me.cbDI5.TabIndex = 37
        Me.cbDI5.Text = "5"
        Me.cbDI5.UseVisualStyleBackColor = True
        '
        'cbDI6
        '
        Me.cbDI6.AutoSize = True
        Me.cbDI6.Location = New System.Drawing.Point(123, 3)
        Me.cbDI6.Name = "cbDI6"
        Me.cbDI6.Size = New System.Drawing.Size(34, 20)
        Me.cbDI6.TabIndex = 38
        Me.cbDI6.Text = "6"
        Me.cbDI6.UseVisualStyleBackColor = True
        '
        'cbDI7
        '
        Me.cbDI7.AutoSize = True
        Me.cbDI7.Location = New System.Drawing.Point(83, 3)
        Me.cbDI7.Name = "cbDI7"
        Me.cbDI7.Size = New System.Drawing.Size(34, 20)
        Me.cbDI7.TabIndex = 39
        Me.cbDI7.Text = "7"
        Me.cbDI7.UseVisualStyleBackColor = True
        '
        'cbDI8
        '
        Me.cbDI8.AutoSize = True
        Me.cbDI8.Location = New System.Drawing.Point(43, 3)
        Me.cbDI8.Name = "cbDI8"
        Me.cbDI8.Size = New System.Drawing.Size(34, 20)
        Me.cbDI8.TabIndex = 40
        Me.cbDI8.Text = "8"
        Me.cbDI8.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(4, 56)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "Label16"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(4, 128)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Label14"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(4, 24)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Label8"
        '
        'tabTZ
        '
        Me.tabTZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tabTZ.Controls.Add(Me.dgvTZ)
        Me.tabTZ.Location = New System.Drawing.Point(4, 28)
        Me.tabTZ.Name = "tabTZ"
        Me.tabTZ.Size = New System.Drawing.Size(760, 387)
        Me.tabTZ.TabIndex = 2
        Me.tabTZ.Text = "tabTZ"
        Me.tabTZ.UseVisualStyleBackColor = True
        '
        'tabAlarm
        '
        Me.tabAlarm.Controls.Add(Me.TableLayoutPanel4)
        Me.tabAlarm.Location = New System.Drawing.Point(4, 28)
        Me.tabAlarm.Name = "tabAlarm"
        Me.tabAlarm.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAlarm.Size = New System.Drawing.Size(760, 387)
        Me.tabAlarm.TabIndex = 3
        Me.tabAlarm.Text = "tabAlarm"
        Me.tabAlarm.UseVisualStyleBackColor = True
        '
        'rbDeactFO_ByFOSetting
        '
        Me.rbDeactFO_ByFOSetting.AutoSize = True
        Me.rbDeactFO_ByFOSetting.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbDeactFO_ByFOSetting.Location = New System.Drawing.Point(197, 3)
        Me.rbDeactFO_ByFOSetting.Name = "rbDeactFO_ByFOSetting"
        Me.rbDeactFO_ByFOSetting.Size = New System.Drawing.Size(174, 20)
        Me.rbDeactFO_ByFOSetting.TabIndex = 67
        Me.rbDeactFO_ByFOSetting.Text = "rbDeactFO_ByFOSetting"
        Me.rbDeactFO_ByFOSetting.UseVisualStyleBackColor = True
        '
        'cbLeft1
        '
        Me.cbLeft1.AutoSize = True
        Me.cbLeft1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbLeft1.Location = New System.Drawing.Point(3, 3)
        Me.cbLeft1.Name = "cbLeft1"
        Me.cbLeft1.Size = New System.Drawing.Size(34, 20)
        Me.cbLeft1.TabIndex = 58
        Me.cbLeft1.Text = "1"
        Me.cbLeft1.UseVisualStyleBackColor = True
        '
        'cbForced3
        '
        Me.cbForced3.AutoSize = True
        Me.cbForced3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbForced3.Location = New System.Drawing.Point(283, 3)
        Me.cbForced3.Name = "cbForced3"
        Me.cbForced3.Size = New System.Drawing.Size(34, 20)
        Me.cbForced3.TabIndex = 44
        Me.cbForced3.Text = "3"
        Me.cbForced3.UseVisualStyleBackColor = True
        '
        'cbForced4
        '
        Me.cbForced4.AutoSize = True
        Me.cbForced4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbForced4.Location = New System.Drawing.Point(243, 3)
        Me.cbForced4.Name = "cbForced4"
        Me.cbForced4.Size = New System.Drawing.Size(34, 20)
        Me.cbForced4.TabIndex = 45
        Me.cbForced4.Text = "4"
        Me.cbForced4.UseVisualStyleBackColor = True
        '
        'cbForced2
        '
        Me.cbForced2.AutoSize = True
        Me.cbForced2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbForced2.Location = New System.Drawing.Point(203, 3)
        Me.cbForced2.Name = "cbForced2"
        Me.cbForced2.Size = New System.Drawing.Size(34, 20)
        Me.cbForced2.TabIndex = 43
        Me.cbForced2.Tag = "2"
        Me.cbForced2.Text = "2"
        Me.cbForced2.UseVisualStyleBackColor = True
        '
        'cbForced5
        '
        Me.cbForced5.AutoSize = True
        Me.cbForced5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbForced5.Location = New System.Drawing.Point(163, 3)
        Me.cbForced5.Name = "cbForced5"
        Me.cbForced5.Size = New System.Drawing.Size(34, 20)
        Me.cbForced5.TabIndex = 46
        Me.cbForced5.Text = "5"
        Me.cbForced5.UseVisualStyleBackColor = True
        '
        'cbForced1
        '
        Me.cbForced1.AutoSize = True
        Me.cbForced1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbForced1.Location = New System.Drawing.Point(3, 3)
        Me.cbForced1.Name = "cbForced1"
        Me.cbForced1.Size = New System.Drawing.Size(34, 20)
        Me.cbForced1.TabIndex = 42
        Me.cbForced1.Text = "1"
        Me.cbForced1.UseVisualStyleBackColor = True
        '
        'cbForced6
        '
        Me.cbForced6.AutoSize = True
        Me.cbForced6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbForced6.Location = New System.Drawing.Point(123, 3)
        Me.cbForced6.Name = "cbForced6"
        Me.cbForced6.Size = New System.Drawing.Size(34, 20)
        Me.cbForced6.TabIndex = 47
        Me.cbForced6.Text = "6"
        Me.cbForced6.UseVisualStyleBackColor = True
        '
        'cbForced7
        '
        Me.cbForced7.AutoSize = True
        Me.cbForced7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbForced7.Location = New System.Drawing.Point(83, 3)
        Me.cbForced7.Name = "cbForced7"
        Me.cbForced7.Size = New System.Drawing.Size(34, 20)
        Me.cbForced7.TabIndex = 48
        Me.cbForced7.Text = "7"
        Me.cbForced7.UseVisualStyleBackColor = True
        '
        'cbLeft8
        '
        Me.cbLeft8.AutoSize = True
        Me.cbLeft8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbLeft8.Location = New System.Drawing.Point(283, 3)
        Me.cbLeft8.Name = "cbLeft8"
        Me.cbLeft8.Size = New System.Drawing.Size(34, 20)
        Me.cbLeft8.TabIndex = 65
        Me.cbLeft8.Text = "8"
        Me.cbLeft8.UseVisualStyleBackColor = True
        '
        'cbAjar1
        '
        Me.cbAjar1.AutoSize = True
        Me.cbAjar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAjar1.Location = New System.Drawing.Point(3, 3)
        Me.cbAjar1.Name = "cbAjar1"
        Me.cbAjar1.Size = New System.Drawing.Size(34, 20)
        Me.cbAjar1.TabIndex = 50
        Me.cbAjar1.Text = "1"
        Me.cbAjar1.UseVisualStyleBackColor = True
        '
        'cbLeft7
        '
        Me.cbLeft7.AutoSize = True
        Me.cbLeft7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbLeft7.Location = New System.Drawing.Point(243, 3)
        Me.cbLeft7.Name = "cbLeft7"
        Me.cbLeft7.Size = New System.Drawing.Size(34, 20)
        Me.cbLeft7.TabIndex = 64
        Me.cbLeft7.Text = "7"
        Me.cbLeft7.UseVisualStyleBackColor = True
        '
        'cbAjar8
        '
        Me.cbAjar8.AutoSize = True
        Me.cbAjar8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAjar8.Location = New System.Drawing.Point(283, 3)
        Me.cbAjar8.Name = "cbAjar8"
        Me.cbAjar8.Size = New System.Drawing.Size(34, 20)
        Me.cbAjar8.TabIndex = 57
        Me.cbAjar8.Text = "8"
        Me.cbAjar8.UseVisualStyleBackColor = True
        '
        'cbAjar2
        '
        Me.cbAjar2.AutoSize = True
        Me.cbAjar2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAjar2.Location = New System.Drawing.Point(243, 3)
        Me.cbAjar2.Name = "cbAjar2"
        Me.cbAjar2.Size = New System.Drawing.Size(34, 20)
        Me.cbAjar2.TabIndex = 51
        Me.cbAjar2.Tag = "2"
        Me.cbAjar2.Text = "2"
        Me.cbAjar2.UseVisualStyleBackColor = True
        '
        'cbLeft6
        '
        Me.cbLeft6.AutoSize = True
        Me.cbLeft6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbLeft6.Location = New System.Drawing.Point(203, 3)
        Me.cbLeft6.Name = "cbLeft6"
        Me.cbLeft6.Size = New System.Drawing.Size(34, 20)
        Me.cbLeft6.TabIndex = 63
        Me.cbLeft6.Text = "6"
        Me.cbLeft6.UseVisualStyleBackColor = True
        '
        'cbAjar3
        '
        Me.cbAjar3.AutoSize = True
        Me.cbAjar3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAjar3.Location = New System.Drawing.Point(203, 3)
        Me.cbAjar3.Name = "cbAjar3"
        Me.cbAjar3.Size = New System.Drawing.Size(34, 20)
        Me.cbAjar3.TabIndex = 52
        Me.cbAjar3.Text = "3"
        Me.cbAjar3.UseVisualStyleBackColor = True
        '
        'cbForced8
        '
        Me.cbForced8.AutoSize = True
        Me.cbForced8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbForced8.Location = New System.Drawing.Point(43, 3)
        Me.cbForced8.Name = "cbForced8"
        Me.cbForced8.Size = New System.Drawing.Size(34, 20)
        Me.cbForced8.TabIndex = 49
        Me.cbForced8.Text = "8"
        Me.cbForced8.UseVisualStyleBackColor = True
        '
        'cbLeft5
        '
        Me.cbLeft5.AutoSize = True
        Me.cbLeft5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbLeft5.Location = New System.Drawing.Point(163, 3)
        Me.cbLeft5.Name = "cbLeft5"
        Me.cbLeft5.Size = New System.Drawing.Size(34, 20)
        Me.cbLeft5.TabIndex = 62
        Me.cbLeft5.Text = "5"
        Me.cbLeft5.UseVisualStyleBackColor = True
        '
        'cbAjar4
        '
        Me.cbAjar4.AutoSize = True
        Me.cbAjar4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAjar4.Location = New System.Drawing.Point(163, 3)
        Me.cbAjar4.Name = "cbAjar4"
        Me.cbAjar4.Size = New System.Drawing.Size(34, 20)
        Me.cbAjar4.TabIndex = 53
        Me.cbAjar4.Text = "4"
        Me.cbAjar4.UseVisualStyleBackColor = True
        '
        'cbAjar7
        '
        Me.cbAjar7.AutoSize = True
        Me.cbAjar7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAjar7.Location = New System.Drawing.Point(123, 3)
        Me.cbAjar7.Name = "cbAjar7"
        Me.cbAjar7.Size = New System.Drawing.Size(34, 20)
        Me.cbAjar7.TabIndex = 56
        Me.cbAjar7.Text = "7"
        Me.cbAjar7.UseVisualStyleBackColor = True
        '
        'cbLeft4
        '
        Me.cbLeft4.AutoSize = True
        Me.cbLeft4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbLeft4.Location = New System.Drawing.Point(123, 3)
        Me.cbLeft4.Name = "cbLeft4"
        Me.cbLeft4.Size = New System.Drawing.Size(34, 20)
        Me.cbLeft4.TabIndex = 61
        Me.cbLeft4.Text = "4"
        Me.cbLeft4.UseVisualStyleBackColor = True
        '
        'cbAjar5
        '
        Me.cbAjar5.AutoSize = True
        Me.cbAjar5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAjar5.Location = New System.Drawing.Point(83, 3)
        Me.cbAjar5.Name = "cbAjar5"
        Me.cbAjar5.Size = New System.Drawing.Size(34, 20)
        Me.cbAjar5.TabIndex = 54
        Me.cbAjar5.Text = "5"
        Me.cbAjar5.UseVisualStyleBackColor = True
        '
        'cbLeft3
        '
        Me.cbLeft3.AutoSize = True
        Me.cbLeft3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbLeft3.Location = New System.Drawing.Point(83, 3)
        Me.cbLeft3.Name = "cbLeft3"
        Me.cbLeft3.Size = New System.Drawing.Size(34, 20)
        Me.cbLeft3.TabIndex = 60
        Me.cbLeft3.Text = "3"
        Me.cbLeft3.UseVisualStyleBackColor = True
        '
        'cbAjar6
        '
        Me.cbAjar6.AutoSize = True
        Me.cbAjar6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbAjar6.Location = New System.Drawing.Point(43, 3)
        Me.cbAjar6.Name = "cbAjar6"
        Me.cbAjar6.Size = New System.Drawing.Size(34, 20)
        Me.cbAjar6.TabIndex = 55
        Me.cbAjar6.Text = "6"
        Me.cbAjar6.UseVisualStyleBackColor = True
        '
        'cbLeft2
        '
        Me.cbLeft2.AutoSize = True
        Me.cbLeft2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbLeft2.Location = New System.Drawing.Point(43, 3)
        Me.cbLeft2.Name = "cbLeft2"
        Me.cbLeft2.Size = New System.Drawing.Size(34, 20)
        Me.cbLeft2.TabIndex = 59
        Me.cbLeft2.Text = "2"
        Me.cbLeft2.UseVisualStyleBackColor = True
        '
        'rbDeactFO_ByDoorSensor
        '
        Me.rbDeactFO_ByDoorSensor.AutoSize = True
        Me.rbDeactFO_ByDoorSensor.Checked = True
        Me.rbDeactFO_ByDoorSensor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbDeactFO_ByDoorSensor.Location = New System.Drawing.Point(3, 3)
        Me.rbDeactFO_ByDoorSensor.Name = "rbDeactFO_ByDoorSensor"
        Me.rbDeactFO_ByDoorSensor.Size = New System.Drawing.Size(188, 20)
        Me.rbDeactFO_ByDoorSensor.TabIndex = 66
        Me.rbDeactFO_ByDoorSensor.TabStop = True
        Me.rbDeactFO_ByDoorSensor.Text = "rbDeactFO_ByDoorSensor"
        Me.rbDeactFO_ByDoorSensor.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(4, 140)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 8, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 46
        Me.Label12.Text = "Label12"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(4, 56)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Label10"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(4, 88)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 16)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "Label9"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(4, 24)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 16)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Label7"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 428)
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
        Me.TableLayoutPanel1.Controls.Add(Me.btnChange, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tabDoor, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(774, 463)
        Me.TableLayoutPanel1.TabIndex = 158
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblCamera, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.comboCameras, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.lblName, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbPBEnable, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPBType, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblType, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboType, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDSType, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkEnableSensor, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel4, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel5, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.chkEnable, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.checkPBEnabledByTZ, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDoorEnabledByTZ, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 12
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
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(754, 381)
        Me.TableLayoutPanel2.TabIndex = 49
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.txtLock)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(109, 86)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(645, 30)
        Me.FlowLayoutPanel1.TabIndex = 46
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.Controls.Add(Me.txtClose)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(109, 116)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(645, 30)
        Me.FlowLayoutPanel2.TabIndex = 47
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel3.Controls.Add(Me.txtAlarm)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label11)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(109, 146)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(645, 30)
        Me.FlowLayoutPanel3.TabIndex = 48
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoSize = True
        Me.FlowLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel4.Controls.Add(Me.rbDSNC)
        Me.FlowLayoutPanel4.Controls.Add(Me.rbDSNO)
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(109, 202)
        Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(113, 20)
        Me.FlowLayoutPanel4.TabIndex = 49
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.AutoSize = True
        Me.FlowLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel5.Controls.Add(Me.rbPBNC)
        Me.FlowLayoutPanel5.Controls.Add(Me.rbPBNO)
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(109, 222)
        Me.FlowLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(112, 23)
        Me.FlowLayoutPanel5.TabIndex = 50
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblInputs, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lblOutputs, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label14, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label16, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.flpLegalyOpenActivateOutput, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.flpPushButtonPressedActivate, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.flpDisableDoorByInput, 1, 5)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 7
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(754, 381)
        Me.TableLayoutPanel3.TabIndex = 42
        '
        'lblOutputs
        '
        Me.lblOutputs.AutoSize = True
        Me.lblOutputs.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutputs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblOutputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutputs.Location = New System.Drawing.Point(68, 0)
        Me.lblOutputs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOutputs.Name = "lblOutputs"
        Me.lblOutputs.Size = New System.Drawing.Size(67, 16)
        Me.lblOutputs.TabIndex = 43
        Me.lblOutputs.Text = "lblOutputs"
        '
        'flpLegalyOpenActivateOutput
        '
        Me.flpLegalyOpenActivateOutput.AutoSize = True
        Me.flpLegalyOpenActivateOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpLegalyOpenActivateOutput.Controls.Add(Me.cbLegaly1)
        Me.flpLegalyOpenActivateOutput.Controls.Add(Me.cbLegaly2)
        Me.flpLegalyOpenActivateOutput.Controls.Add(Me.cbLegaly3)
        Me.flpLegalyOpenActivateOutput.Controls.Add(Me.cbLegaly4)
        Me.flpLegalyOpenActivateOutput.Controls.Add(Me.cbLegaly5)
        Me.flpLegalyOpenActivateOutput.Controls.Add(Me.cbLegaly6)
        Me.flpLegalyOpenActivateOutput.Controls.Add(Me.cbLegaly7)
        Me.flpLegalyOpenActivateOutput.Controls.Add(Me.cbLegaly8)
        Me.flpLegalyOpenActivateOutput.Location = New System.Drawing.Point(67, 19)
        Me.flpLegalyOpenActivateOutput.Name = "flpLegalyOpenActivateOutput"
        Me.flpLegalyOpenActivateOutput.Size = New System.Drawing.Size(320, 26)
        Me.flpLegalyOpenActivateOutput.TabIndex = 44
        '
        'flpPushButtonPressedActivate
        '
        Me.flpPushButtonPressedActivate.AutoSize = True
        Me.flpPushButtonPressedActivate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpPushButtonPressedActivate.Controls.Add(Me.cbPBO1)
        Me.flpPushButtonPressedActivate.Controls.Add(Me.cbPBO2)
        Me.flpPushButtonPressedActivate.Controls.Add(Me.cbPBO3)
        Me.flpPushButtonPressedActivate.Controls.Add(Me.cbPBO4)
        Me.flpPushButtonPressedActivate.Controls.Add(Me.cbPBO5)
        Me.flpPushButtonPressedActivate.Controls.Add(Me.cbPBO6)
        Me.flpPushButtonPressedActivate.Controls.Add(Me.cbPBO7)
        Me.flpPushButtonPressedActivate.Controls.Add(Me.cbPBO8)
        Me.flpPushButtonPressedActivate.Location = New System.Drawing.Point(67, 51)
        Me.flpPushButtonPressedActivate.Name = "flpPushButtonPressedActivate"
        Me.flpPushButtonPressedActivate.Size = New System.Drawing.Size(320, 26)
        Me.flpPushButtonPressedActivate.TabIndex = 45
        '
        'lblInputs
        '
        Me.lblInputs.AutoSize = True
        Me.lblInputs.BackColor = System.Drawing.SystemColors.Control
        Me.lblInputs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblInputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInputs.Location = New System.Drawing.Point(68, 100)
        Me.lblInputs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInputs.Name = "lblInputs"
        Me.lblInputs.Size = New System.Drawing.Size(57, 16)
        Me.lblInputs.TabIndex = 44
        Me.lblInputs.Text = "lblInputs"
        '
        'flpDisableDoorByInput
        '
        Me.flpDisableDoorByInput.AutoSize = True
        Me.flpDisableDoorByInput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpDisableDoorByInput.Controls.Add(Me.cbDI1)
        Me.flpDisableDoorByInput.Controls.Add(Me.cbDI8)
        Me.flpDisableDoorByInput.Controls.Add(Me.cbDI7)
        Me.flpDisableDoorByInput.Controls.Add(Me.cbDI6)
        Me.flpDisableDoorByInput.Controls.Add(Me.cbDI5)
        Me.flpDisableDoorByInput.Controls.Add(Me.cbDI4)
        Me.flpDisableDoorByInput.Controls.Add(Me.cbDI3)
        Me.flpDisableDoorByInput.Controls.Add(Me.cbDI2)
        Me.flpDisableDoorByInput.Location = New System.Drawing.Point(67, 123)
        Me.flpDisableDoorByInput.Name = "flpDisableDoorByInput"
        Me.flpDisableDoorByInput.Size = New System.Drawing.Size(320, 26)
        Me.flpDisableDoorByInput.TabIndex = 46
        '
        'DoorEnabled
        '
        Me.DoorEnabled.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DoorEnabled.HeaderText = "DoorEnabled"
        Me.DoorEnabled.MinimumWidth = 50
        Me.DoorEnabled.Name = "DoorEnabled"
        Me.DoorEnabled.Width = 95
        '
        'PBEnabled
        '
        Me.PBEnabled.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.PBEnabled.HeaderText = "PBEnabled"
        Me.PBEnabled.Name = "PBEnabled"
        Me.PBEnabled.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PBEnabled.Width = 83
        '
        'FreeAccess
        '
        Me.FreeAccess.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.NullValue = False
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.FreeAccess.DefaultCellStyle = DataGridViewCellStyle2
        Me.FreeAccess.HeaderText = "FreeAccess"
        Me.FreeAccess.Name = "FreeAccess"
        Me.FreeAccess.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FreeAccess.Width = 87
        '
        'Zone
        '
        Me.Zone.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Zone.HeaderText = "Zone"
        Me.Zone.MaxInputLength = 2
        Me.Zone.Name = "Zone"
        Me.Zone.ReadOnly = True
        Me.Zone.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Zone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zone.Width = 45
        '
        'TZName
        '
        Me.TZName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TZName.HeaderText = "TZName"
        Me.TZName.Name = "TZName"
        Me.TZName.ReadOnly = True
        Me.TZName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Start
        '
        Me.Start.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Format = "t"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Start.DefaultCellStyle = DataGridViewCellStyle3
        Me.Start.HeaderText = "Start"
        Me.Start.MaxInputLength = 5
        Me.Start.Name = "Start"
        Me.Start.ReadOnly = True
        Me.Start.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Start.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Start.Width = 41
        '
        'TEnd
        '
        Me.TEnd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Format = "t"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.TEnd.DefaultCellStyle = DataGridViewCellStyle4
        Me.TEnd.HeaderText = "TEnd"
        Me.TEnd.MaxInputLength = 5
        Me.TEnd.Name = "TEnd"
        Me.TEnd.ReadOnly = True
        Me.TEnd.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TEnd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TEnd.Width = 47
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblAlarmOutputs, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.flpDoorForcedOutput, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.flpDoorLeftOpenOutput, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.flpDoorOpenTooLongOutput, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel9, 1, 5)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(754, 240)
        Me.TableLayoutPanel4.TabIndex = 68
        '
        'lblAlarmOutputs
        '
        Me.lblAlarmOutputs.AutoSize = True
        Me.lblAlarmOutputs.BackColor = System.Drawing.SystemColors.Control
        Me.lblAlarmOutputs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAlarmOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblAlarmOutputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlarmOutputs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAlarmOutputs.Location = New System.Drawing.Point(68, 0)
        Me.lblAlarmOutputs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAlarmOutputs.Name = "lblAlarmOutputs"
        Me.lblAlarmOutputs.Size = New System.Drawing.Size(102, 16)
        Me.lblAlarmOutputs.TabIndex = 69
        Me.lblAlarmOutputs.Text = "lblAlarmOutputs"
        '
        'flpDoorForcedOutput
        '
        Me.flpDoorForcedOutput.AutoSize = True
        Me.flpDoorForcedOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpDoorForcedOutput.Controls.Add(Me.cbForced1)
        Me.flpDoorForcedOutput.Controls.Add(Me.cbForced8)
        Me.flpDoorForcedOutput.Controls.Add(Me.cbForced7)
        Me.flpDoorForcedOutput.Controls.Add(Me.cbForced6)
        Me.flpDoorForcedOutput.Controls.Add(Me.cbForced5)
        Me.flpDoorForcedOutput.Controls.Add(Me.cbForced2)
        Me.flpDoorForcedOutput.Controls.Add(Me.cbForced4)
        Me.flpDoorForcedOutput.Controls.Add(Me.cbForced3)
        Me.flpDoorForcedOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpDoorForcedOutput.Location = New System.Drawing.Point(67, 19)
        Me.flpDoorForcedOutput.Name = "flpDoorForcedOutput"
        Me.flpDoorForcedOutput.Size = New System.Drawing.Size(684, 26)
        Me.flpDoorForcedOutput.TabIndex = 70
        '
        'flpDoorLeftOpenOutput
        '
        Me.flpDoorLeftOpenOutput.AutoSize = True
        Me.flpDoorLeftOpenOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpDoorLeftOpenOutput.Controls.Add(Me.cbAjar1)
        Me.flpDoorLeftOpenOutput.Controls.Add(Me.cbAjar6)
        Me.flpDoorLeftOpenOutput.Controls.Add(Me.cbAjar5)
        Me.flpDoorLeftOpenOutput.Controls.Add(Me.cbAjar7)
        Me.flpDoorLeftOpenOutput.Controls.Add(Me.cbAjar4)
        Me.flpDoorLeftOpenOutput.Controls.Add(Me.cbAjar3)
        Me.flpDoorLeftOpenOutput.Controls.Add(Me.cbAjar2)
        Me.flpDoorLeftOpenOutput.Controls.Add(Me.cbAjar8)
        Me.flpDoorLeftOpenOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpDoorLeftOpenOutput.Location = New System.Drawing.Point(67, 51)
        Me.flpDoorLeftOpenOutput.Name = "flpDoorLeftOpenOutput"
        Me.flpDoorLeftOpenOutput.Size = New System.Drawing.Size(684, 26)
        Me.flpDoorLeftOpenOutput.TabIndex = 71
        '
        'flpDoorOpenTooLongOutput
        '
        Me.flpDoorOpenTooLongOutput.AutoSize = True
        Me.flpDoorOpenTooLongOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpDoorOpenTooLongOutput.Controls.Add(Me.cbLeft1)
        Me.flpDoorOpenTooLongOutput.Controls.Add(Me.cbLeft2)
        Me.flpDoorOpenTooLongOutput.Controls.Add(Me.cbLeft3)
        Me.flpDoorOpenTooLongOutput.Controls.Add(Me.cbLeft4)
        Me.flpDoorOpenTooLongOutput.Controls.Add(Me.cbLeft5)
        Me.flpDoorOpenTooLongOutput.Controls.Add(Me.cbLeft6)
        Me.flpDoorOpenTooLongOutput.Controls.Add(Me.cbLeft7)
        Me.flpDoorOpenTooLongOutput.Controls.Add(Me.cbLeft8)
        Me.flpDoorOpenTooLongOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpDoorOpenTooLongOutput.Location = New System.Drawing.Point(67, 83)
        Me.flpDoorOpenTooLongOutput.Name = "flpDoorOpenTooLongOutput"
        Me.flpDoorOpenTooLongOutput.Size = New System.Drawing.Size(684, 26)
        Me.flpDoorOpenTooLongOutput.TabIndex = 72
        '
        'FlowLayoutPanel9
        '
        Me.FlowLayoutPanel9.AutoSize = True
        Me.FlowLayoutPanel9.Controls.Add(Me.rbDeactFO_ByDoorSensor)
        Me.FlowLayoutPanel9.Controls.Add(Me.rbDeactFO_ByFOSetting)
        Me.FlowLayoutPanel9.Location = New System.Drawing.Point(67, 135)
        Me.FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        Me.FlowLayoutPanel9.Size = New System.Drawing.Size(374, 26)
        Me.FlowLayoutPanel9.TabIndex = 73
        '
        'comboCameras
        '
        Me.comboCameras.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.comboCameras.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.comboCameras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboCameras.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCameras.IntegralHeight = False
        Me.comboCameras.Location = New System.Drawing.Point(112, 274)
        Me.comboCameras.MaxLength = 20
        Me.comboCameras.Name = "comboCameras"
        Me.comboCameras.Size = New System.Drawing.Size(639, 24)
        Me.comboCameras.TabIndex = 51
        '
        'lblCamera
        '
        Me.lblCamera.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCamera.AutoSize = True
        Me.lblCamera.BackColor = System.Drawing.SystemColors.Control
        Me.lblCamera.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblCamera.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCamera.Location = New System.Drawing.Point(4, 278)
        Me.lblCamera.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCamera.Name = "lblCamera"
        Me.lblCamera.Size = New System.Drawing.Size(70, 16)
        Me.lblCamera.TabIndex = 52
        Me.lblCamera.Text = "lblCamera"
        '
        'frmDoor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(774, 463)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDoor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDoor.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.tabAux.ResumeLayout(False)
        Me.tabTZ.ResumeLayout(False)
        Me.tabAlarm.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.flpLegalyOpenActivateOutput.ResumeLayout(False)
        Me.flpLegalyOpenActivateOutput.PerformLayout()
        Me.flpPushButtonPressedActivate.ResumeLayout(False)
        Me.flpPushButtonPressedActivate.PerformLayout()
        Me.flpDisableDoorByInput.ResumeLayout(False)
        Me.flpDisableDoorByInput.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.flpDoorForcedOutput.ResumeLayout(False)
        Me.flpDoorForcedOutput.PerformLayout()
        Me.flpDoorLeftOpenOutput.ResumeLayout(False)
        Me.flpDoorLeftOpenOutput.PerformLayout()
        Me.flpDoorOpenTooLongOutput.ResumeLayout(False)
        Me.flpDoorOpenTooLongOutput.PerformLayout()
        Me.FlowLayoutPanel9.ResumeLayout(False)
        Me.FlowLayoutPanel9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtClose As System.Windows.Forms.TextBox
    Friend WithEvents txtAlarm As System.Windows.Forms.TextBox
    Friend WithEvents chkEnable As System.Windows.Forms.CheckBox
    Friend WithEvents dgvTZ As System.Windows.Forms.DataGridView
    Friend WithEvents rbDSNO As System.Windows.Forms.RadioButton
    Friend WithEvents rbDSNC As System.Windows.Forms.RadioButton
    Friend WithEvents cbLegaly8 As System.Windows.Forms.CheckBox
    Friend WithEvents cbLegaly7 As System.Windows.Forms.CheckBox
    Friend WithEvents cbLegaly6 As System.Windows.Forms.CheckBox
    Friend WithEvents cbLegaly5 As System.Windows.Forms.CheckBox
    Friend WithEvents cbLegaly4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbLegaly3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbLegaly2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbLegaly1 As System.Windows.Forms.CheckBox
    Friend WithEvents tabDoor As System.Windows.Forms.TabControl
    Friend WithEvents tabAux As System.Windows.Forms.TabPage
    Friend WithEvents tabBasic As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDSType As System.Windows.Forms.Label
    Friend WithEvents chkEnableSensor As System.Windows.Forms.CheckBox
    Friend WithEvents tabTZ As System.Windows.Forms.TabPage
    Friend WithEvents cbDI8 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDI7 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDI6 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDI5 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDI4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDI3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDI2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDI1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblPBType As System.Windows.Forms.Label
    Friend WithEvents rbPBNO As System.Windows.Forms.RadioButton
    Friend WithEvents rbPBNC As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbPBO8 As System.Windows.Forms.CheckBox
    Friend WithEvents cbPBO7 As System.Windows.Forms.CheckBox
    Friend WithEvents cbPBO6 As System.Windows.Forms.CheckBox
    Friend WithEvents cbPBO5 As System.Windows.Forms.CheckBox
    Friend WithEvents cbPBO4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbPBO3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbPBO2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbPBO1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbPBEnable As System.Windows.Forms.CheckBox
    Friend WithEvents txtLock As System.Windows.Forms.TextBox
    Friend WithEvents checkPBEnabledByTZ As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoorEnabledByTZ As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents tabAlarm As TabPage
    Friend WithEvents rbDeactFO_ByFOSetting As RadioButton
    Friend WithEvents cbLeft1 As CheckBox
    Friend WithEvents cbForced3 As CheckBox
    Friend WithEvents cbForced4 As CheckBox
    Friend WithEvents cbForced2 As CheckBox
    Friend WithEvents cbForced5 As CheckBox
    Friend WithEvents cbForced1 As CheckBox
    Friend WithEvents cbForced6 As CheckBox
    Friend WithEvents cbForced7 As CheckBox
    Friend WithEvents cbLeft8 As CheckBox
    Friend WithEvents cbAjar1 As CheckBox
    Friend WithEvents cbLeft7 As CheckBox
    Friend WithEvents cbAjar8 As CheckBox
    Friend WithEvents cbAjar2 As CheckBox
    Friend WithEvents cbLeft6 As CheckBox
    Friend WithEvents cbAjar3 As CheckBox
    Friend WithEvents cbForced8 As CheckBox
    Friend WithEvents cbLeft5 As CheckBox
    Friend WithEvents cbAjar4 As CheckBox
    Friend WithEvents cbAjar7 As CheckBox
    Friend WithEvents cbLeft4 As CheckBox
    Friend WithEvents cbAjar5 As CheckBox
    Friend WithEvents cbLeft3 As CheckBox
    Friend WithEvents cbAjar6 As CheckBox
    Friend WithEvents cbLeft2 As CheckBox
    Friend WithEvents rbDeactFO_ByDoorSensor As RadioButton
    Friend WithEvents Label12 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents btnHelp As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel4 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel5 As FlowLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents lblOutputs As Label
    Friend WithEvents lblInputs As Label
    Friend WithEvents flpLegalyOpenActivateOutput As FlowLayoutPanel
    Friend WithEvents flpPushButtonPressedActivate As FlowLayoutPanel
    Friend WithEvents flpDisableDoorByInput As FlowLayoutPanel
    Friend WithEvents DoorEnabled As DataGridViewCheckBoxColumn
    Friend WithEvents PBEnabled As DataGridViewCheckBoxColumn
    Friend WithEvents FreeAccess As DataGridViewCheckBoxColumn
    Friend WithEvents Zone As DataGridViewTextBoxColumn
    Friend WithEvents TZName As DataGridViewTextBoxColumn
    Friend WithEvents Start As DataGridViewTextBoxColumn
    Friend WithEvents TEnd As DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents lblAlarmOutputs As Label
    Friend WithEvents flpDoorForcedOutput As FlowLayoutPanel
    Friend WithEvents flpDoorLeftOpenOutput As FlowLayoutPanel
    Friend WithEvents flpDoorOpenTooLongOutput As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel9 As FlowLayoutPanel
    Friend WithEvents lblCamera As Label
    Friend WithEvents comboCameras As ComboBox
End Class
