Partial Class frmReader
    Inherits System.Windows.Forms.Form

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
        Me.btnChange = New System.Windows.Forms.Button()
        Me.cboAreaEnter = New System.Windows.Forms.ComboBox()
        Me.lblEntryTo = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblReaderName = New System.Windows.Forms.Label()
        Me.lblDoor = New System.Windows.Forms.Label()
        Me.cboDoor = New System.Windows.Forms.ComboBox()
        Me.dgvTZ = New System.Windows.Forms.DataGridView()
        Me.EnableTZ = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Zone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TZName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Start = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblAPBResetTime = New System.Windows.Forms.Label()
        Me.dtpAPB = New System.Windows.Forms.DateTimePicker()
        Me.lblWiegand = New System.Windows.Forms.Label()
        Me.cbWiegand = New System.Windows.Forms.ComboBox()
        Me.lblReaderType = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.cbBypassAPB = New System.Windows.Forms.CheckBox()
        Me.tabReader = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.tlpBasic = New System.Windows.Forms.TableLayoutPanel()
        Me.btnConfigGen2Reader = New System.Windows.Forms.Button()
        Me.lblChannel1 = New System.Windows.Forms.Label()
        Me.lblReader = New System.Windows.Forms.Label()
        Me.lblReaderNumber = New System.Windows.Forms.Label()
        Me.cboxEntryModeBasic = New System.Windows.Forms.ComboBox()
        Me.lblEntryModeBasic = New System.Windows.Forms.Label()
        Me.chkFAByTZ = New System.Windows.Forms.CheckBox()
        Me.cboAreaExit = New System.Windows.Forms.ComboBox()
        Me.lblExitFrom = New System.Windows.Forms.Label()
        Me.checkAccessByTZ = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblAccesDeniedAllowed = New System.Windows.Forms.Label()
        Me.txtBadIDNumber = New System.Windows.Forms.TextBox()
        Me.lblAccesDeniedAllowed2 = New System.Windows.Forms.Label()
        Me.txtDeniedBlockTime = New System.Windows.Forms.TextBox()
        Me.lblAccesDeniedAllowed3 = New System.Windows.Forms.Label()
        Me.lblUsersRequired = New System.Windows.Forms.Label()
        Me.cboxUsersRequired = New System.Windows.Forms.ComboBox()
        Me.lblCamera = New System.Windows.Forms.Label()
        Me.comboCamera = New System.Windows.Forms.ComboBox()
        Me.lblChannel4 = New System.Windows.Forms.Label()
        Me.lblChannel3 = New System.Windows.Forms.Label()
        Me.lblChannel2 = New System.Windows.Forms.Label()
        Me.comboChannel1 = New System.Windows.Forms.ComboBox()
        Me.comboChannel2 = New System.Windows.Forms.ComboBox()
        Me.comboChannel3 = New System.Windows.Forms.ComboBox()
        Me.comboChannel4 = New System.Windows.Forms.ComboBox()
        Me.tabTZ = New System.Windows.Forms.TabPage()
        Me.tabBiometric = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtWrong_Finger = New System.Windows.Forms.TextBox()
        Me.cboxSensitivity = New System.Windows.Forms.ComboBox()
        Me.chkSend_Wrong_Finger = New System.Windows.Forms.CheckBox()
        Me.cbBacklightKeypad = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboxSecurity = New System.Windows.Forms.ComboBox()
        Me.cboxSerial = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbBacklight = New System.Windows.Forms.CheckBox()
        Me.cbBuzzer = New System.Windows.Forms.CheckBox()
        Me.tlpKeypadBio = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPINLength = New System.Windows.Forms.Label()
        Me.txtB = New System.Windows.Forms.TextBox()
        Me.lblEntryMode = New System.Windows.Forms.Label()
        Me.chkSendB = New System.Windows.Forms.CheckBox()
        Me.txtA = New System.Windows.Forms.TextBox()
        Me.cboxEntryModeBio = New System.Windows.Forms.ComboBox()
        Me.chkSend_Wrong_Code = New System.Windows.Forms.CheckBox()
        Me.chkSend_A = New System.Windows.Forms.CheckBox()
        Me.txtWrong_Code = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.RadioButtonPIN0 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPIN1 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPINDefault = New System.Windows.Forms.RadioButton()
        Me.tabDisplay = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtCardNumberExpiryTime = New System.Windows.Forms.TextBox()
        Me.checkCardNumberPermanent = New System.Windows.Forms.CheckBox()
        Me.lblCardNumberPermanent = New System.Windows.Forms.Label()
        Me.checkSendCardNumber = New System.Windows.Forms.CheckBox()
        Me.lblSendCardNumber = New System.Windows.Forms.Label()
        Me.lblEnableDisplay = New System.Windows.Forms.Label()
        Me.CheckEventCodePermanent = New System.Windows.Forms.CheckBox()
        Me.lblDisplayAddress = New System.Windows.Forms.Label()
        Me.comboDisplayAddress = New System.Windows.Forms.ComboBox()
        Me.checkEnableDisplay = New System.Windows.Forms.CheckBox()
        Me.lblEventCodeExpiryTime = New System.Windows.Forms.Label()
        Me.lblEventCodePermanent = New System.Windows.Forms.Label()
        Me.txtEventCodeExpiryTime = New System.Windows.Forms.TextBox()
        Me.lblCardNumberExpiryTime = New System.Windows.Forms.Label()
        Me.lblDisplayText1 = New System.Windows.Forms.Label()
        Me.lblDisplayText2 = New System.Windows.Forms.Label()
        Me.lblDisplayText3 = New System.Windows.Forms.Label()
        Me.btnDisplayText1 = New System.Windows.Forms.Button()
        Me.btnDisplayText2 = New System.Windows.Forms.Button()
        Me.btnDisplayText3 = New System.Windows.Forms.Button()
        Me.txtDisplayText3 = New System.Windows.Forms.TextBox()
        Me.txtDisplayText2 = New System.Windows.Forms.TextBox()
        Me.txtDisplayText1 = New System.Windows.Forms.TextBox()
        Me.txtInfo = New System.Windows.Forms.RichTextBox()
        Me.picReader = New System.Windows.Forms.PictureBox()
        Me.lblWebLink = New System.Windows.Forms.LinkLabel()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReader.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.tlpBasic.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.tabTZ.SuspendLayout()
        Me.tabBiometric.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.tlpKeypadBio.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.tabDisplay.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.picReader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnChange
        '
        Me.btnChange.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnChange.AutoSize = True
        Me.btnChange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnChange.FlatAppearance.BorderSize = 3
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(504, 654)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(82, 26)
        Me.btnChange.TabIndex = 1
        Me.btnChange.Text = "btnChange"
        Me.btnChange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'cboAreaEnter
        '
        Me.cboAreaEnter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAreaEnter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAreaEnter.FormattingEnabled = True
        Me.cboAreaEnter.IntegralHeight = False
        Me.cboAreaEnter.Location = New System.Drawing.Point(131, 353)
        Me.cboAreaEnter.MaxLength = 20
        Me.cboAreaEnter.Name = "cboAreaEnter"
        Me.cboAreaEnter.Size = New System.Drawing.Size(435, 24)
        Me.cboAreaEnter.TabIndex = 3
        '
        'lblEntryTo
        '
        Me.lblEntryTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEntryTo.AutoSize = True
        Me.lblEntryTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblEntryTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEntryTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblEntryTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEntryTo.Location = New System.Drawing.Point(4, 357)
        Me.lblEntryTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEntryTo.Name = "lblEntryTo"
        Me.lblEntryTo.Size = New System.Drawing.Size(68, 16)
        Me.lblEntryTo.TabIndex = 41
        Me.lblEntryTo.Text = "lblEntryTo"
        '
        'txtName
        '
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtName.Location = New System.Drawing.Point(132, 20)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(433, 22)
        Me.txtName.TabIndex = 0
        '
        'lblReaderName
        '
        Me.lblReaderName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblReaderName.AutoSize = True
        Me.lblReaderName.BackColor = System.Drawing.SystemColors.Control
        Me.lblReaderName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReaderName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblReaderName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReaderName.Location = New System.Drawing.Point(4, 23)
        Me.lblReaderName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReaderName.Name = "lblReaderName"
        Me.lblReaderName.Size = New System.Drawing.Size(104, 16)
        Me.lblReaderName.TabIndex = 39
        Me.lblReaderName.Text = "lblReaderName"
        '
        'lblDoor
        '
        Me.lblDoor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDoor.AutoSize = True
        Me.lblDoor.BackColor = System.Drawing.SystemColors.Control
        Me.lblDoor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblDoor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDoor.Location = New System.Drawing.Point(4, 218)
        Me.lblDoor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDoor.Name = "lblDoor"
        Me.lblDoor.Size = New System.Drawing.Size(51, 16)
        Me.lblDoor.TabIndex = 53
        Me.lblDoor.Text = "lblDoor"
        '
        'cboDoor
        '
        Me.cboDoor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboDoor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDoor.FormattingEnabled = True
        Me.cboDoor.IntegralHeight = False
        Me.cboDoor.Location = New System.Drawing.Point(131, 214)
        Me.cboDoor.MaxLength = 20
        Me.cboDoor.Name = "cboDoor"
        Me.cboDoor.Size = New System.Drawing.Size(435, 24)
        Me.cboDoor.TabIndex = 2
        '
        'dgvTZ
        '
        Me.dgvTZ.AllowUserToAddRows = False
        Me.dgvTZ.AllowUserToDeleteRows = False
        Me.dgvTZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EnableTZ, Me.Zone, Me.TZName, Me.Start, Me.TEnd})
        Me.dgvTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTZ.Location = New System.Drawing.Point(0, 0)
        Me.dgvTZ.Name = "dgvTZ"
        Me.dgvTZ.RowHeadersVisible = False
        Me.dgvTZ.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvTZ.Size = New System.Drawing.Size(575, 610)
        Me.dgvTZ.TabIndex = 0
        '
        'EnableTZ
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.NullValue = False
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.EnableTZ.DefaultCellStyle = DataGridViewCellStyle1
        Me.EnableTZ.HeaderText = "EnableTZ"
        Me.EnableTZ.Name = "EnableTZ"
        Me.EnableTZ.Width = 74
        '
        'Zone
        '
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.Zone.DefaultCellStyle = DataGridViewCellStyle2
        Me.Zone.HeaderText = "Zone"
        Me.Zone.MaxInputLength = 2
        Me.Zone.Name = "Zone"
        Me.Zone.ReadOnly = True
        Me.Zone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zone.Width = 60
        '
        'TZName
        '
        Me.TZName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.TZName.DefaultCellStyle = DataGridViewCellStyle3
        Me.TZName.HeaderText = "TZName"
        Me.TZName.Name = "TZName"
        Me.TZName.ReadOnly = True
        Me.TZName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TZName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Start
        '
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.Start.DefaultCellStyle = DataGridViewCellStyle4
        Me.Start.HeaderText = "Start"
        Me.Start.MaxInputLength = 5
        Me.Start.Name = "Start"
        Me.Start.ReadOnly = True
        Me.Start.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Start.Width = 50
        '
        'TEnd
        '
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.TEnd.DefaultCellStyle = DataGridViewCellStyle5
        Me.TEnd.HeaderText = "TEnd"
        Me.TEnd.MaxInputLength = 5
        Me.TEnd.Name = "TEnd"
        Me.TEnd.ReadOnly = True
        Me.TEnd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TEnd.Width = 50
        '
        'lblAPBResetTime
        '
        Me.lblAPBResetTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAPBResetTime.AutoSize = True
        Me.lblAPBResetTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblAPBResetTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAPBResetTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblAPBResetTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAPBResetTime.Location = New System.Drawing.Point(4, 386)
        Me.lblAPBResetTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAPBResetTime.Name = "lblAPBResetTime"
        Me.lblAPBResetTime.Size = New System.Drawing.Size(115, 16)
        Me.lblAPBResetTime.TabIndex = 57
        Me.lblAPBResetTime.Text = "lblAPBResetTime"
        '
        'dtpAPB
        '
        Me.dtpAPB.CausesValidation = False
        Me.dtpAPB.CustomFormat = "HH:mm"
        Me.dtpAPB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpAPB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAPB.Location = New System.Drawing.Point(131, 383)
        Me.dtpAPB.Name = "dtpAPB"
        Me.dtpAPB.ShowUpDown = True
        Me.dtpAPB.Size = New System.Drawing.Size(435, 22)
        Me.dtpAPB.TabIndex = 6
        Me.dtpAPB.Value = New Date(2009, 7, 24, 0, 0, 0, 0)
        '
        'lblWiegand
        '
        Me.lblWiegand.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWiegand.AutoSize = True
        Me.lblWiegand.BackColor = System.Drawing.SystemColors.Control
        Me.lblWiegand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWiegand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblWiegand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWiegand.Location = New System.Drawing.Point(4, 246)
        Me.lblWiegand.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWiegand.Name = "lblWiegand"
        Me.lblWiegand.Size = New System.Drawing.Size(76, 16)
        Me.lblWiegand.TabIndex = 63
        Me.lblWiegand.Text = "lblWiegand"
        '
        'cbWiegand
        '
        Me.cbWiegand.DisplayMember = "Name"
        Me.cbWiegand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbWiegand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWiegand.FormattingEnabled = True
        Me.cbWiegand.Location = New System.Drawing.Point(131, 244)
        Me.cbWiegand.Name = "cbWiegand"
        Me.cbWiegand.Size = New System.Drawing.Size(435, 24)
        Me.cbWiegand.TabIndex = 5
        Me.cbWiegand.ValueMember = "RedBr"
        '
        'lblReaderType
        '
        Me.lblReaderType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblReaderType.AutoSize = True
        Me.lblReaderType.BackColor = System.Drawing.SystemColors.Control
        Me.lblReaderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReaderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblReaderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReaderType.Location = New System.Drawing.Point(4, 53)
        Me.lblReaderType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReaderType.Name = "lblReaderType"
        Me.lblReaderType.Size = New System.Drawing.Size(99, 16)
        Me.lblReaderType.TabIndex = 65
        Me.lblReaderType.Text = "lblReaderType"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label10.Location = New System.Drawing.Point(4, 5)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 16)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "Label10"
        '
        'cbType
        '
        Me.cbType.DisplayMember = "Name"
        Me.cbType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.FormattingEnabled = True
        Me.cbType.IntegralHeight = False
        Me.cbType.Location = New System.Drawing.Point(131, 49)
        Me.cbType.MaxDropDownItems = 16
        Me.cbType.MaxLength = 20
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(435, 24)
        Me.cbType.TabIndex = 1
        Me.cbType.ValueMember = "RedBr"
        '
        'cbBypassAPB
        '
        Me.cbBypassAPB.AutoSize = True
        Me.cbBypassAPB.BackColor = System.Drawing.SystemColors.Control
        Me.cbBypassAPB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpBasic.SetColumnSpan(Me.cbBypassAPB, 2)
        Me.cbBypassAPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbBypassAPB.Location = New System.Drawing.Point(3, 297)
        Me.cbBypassAPB.Name = "cbBypassAPB"
        Me.cbBypassAPB.Size = New System.Drawing.Size(114, 20)
        Me.cbBypassAPB.TabIndex = 7
        Me.cbBypassAPB.Text = "cbBypassAPB"
        Me.cbBypassAPB.UseVisualStyleBackColor = True
        '
        'tabReader
        '
        Me.tabReader.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TableLayoutPanel1.SetColumnSpan(Me.tabReader, 2)
        Me.tabReader.Controls.Add(Me.tabBasic)
        Me.tabReader.Controls.Add(Me.tabTZ)
        Me.tabReader.Controls.Add(Me.tabBiometric)
        Me.tabReader.Controls.Add(Me.tabDisplay)
        Me.tabReader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabReader.Location = New System.Drawing.Point(3, 3)
        Me.tabReader.Name = "tabReader"
        Me.tabReader.SelectedIndex = 0
        Me.tabReader.Size = New System.Drawing.Size(583, 642)
        Me.tabReader.TabIndex = 0
        '
        'tabBasic
        '
        Me.tabBasic.AutoScroll = True
        Me.tabBasic.BackColor = System.Drawing.Color.Transparent
        Me.tabBasic.Controls.Add(Me.tlpBasic)
        Me.tabBasic.Location = New System.Drawing.Point(4, 28)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(575, 610)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "tabBasic"
        '
        'tlpBasic
        '
        Me.tlpBasic.AutoSize = True
        Me.tlpBasic.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpBasic.ColumnCount = 2
        Me.tlpBasic.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBasic.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBasic.Controls.Add(Me.btnConfigGen2Reader, 1, 19)
        Me.tlpBasic.Controls.Add(Me.lblChannel1, 0, 3)
        Me.tlpBasic.Controls.Add(Me.lblReader, 0, 0)
        Me.tlpBasic.Controls.Add(Me.lblReaderNumber, 1, 0)
        Me.tlpBasic.Controls.Add(Me.lblReaderName, 0, 1)
        Me.tlpBasic.Controls.Add(Me.cboxEntryModeBasic, 1, 7)
        Me.tlpBasic.Controls.Add(Me.lblEntryModeBasic, 0, 7)
        Me.tlpBasic.Controls.Add(Me.txtName, 1, 1)
        Me.tlpBasic.Controls.Add(Me.lblReaderType, 0, 2)
        Me.tlpBasic.Controls.Add(Me.cbType, 1, 2)
        Me.tlpBasic.Controls.Add(Me.chkFAByTZ, 0, 15)
        Me.tlpBasic.Controls.Add(Me.lblDoor, 0, 8)
        Me.tlpBasic.Controls.Add(Me.cboDoor, 1, 8)
        Me.tlpBasic.Controls.Add(Me.dtpAPB, 1, 14)
        Me.tlpBasic.Controls.Add(Me.lblAPBResetTime, 0, 14)
        Me.tlpBasic.Controls.Add(Me.cboAreaEnter, 1, 13)
        Me.tlpBasic.Controls.Add(Me.lblEntryTo, 0, 13)
        Me.tlpBasic.Controls.Add(Me.cboAreaExit, 1, 12)
        Me.tlpBasic.Controls.Add(Me.lblExitFrom, 0, 12)
        Me.tlpBasic.Controls.Add(Me.lblWiegand, 0, 9)
        Me.tlpBasic.Controls.Add(Me.cbWiegand, 1, 9)
        Me.tlpBasic.Controls.Add(Me.cbBypassAPB, 0, 11)
        Me.tlpBasic.Controls.Add(Me.checkAccessByTZ, 0, 10)
        Me.tlpBasic.Controls.Add(Me.FlowLayoutPanel1, 0, 16)
        Me.tlpBasic.Controls.Add(Me.lblUsersRequired, 0, 17)
        Me.tlpBasic.Controls.Add(Me.cboxUsersRequired, 1, 17)
        Me.tlpBasic.Controls.Add(Me.lblCamera, 0, 18)
        Me.tlpBasic.Controls.Add(Me.comboCamera, 1, 18)
        Me.tlpBasic.Controls.Add(Me.lblChannel4, 0, 6)
        Me.tlpBasic.Controls.Add(Me.lblChannel3, 0, 5)
        Me.tlpBasic.Controls.Add(Me.lblChannel2, 0, 4)
        Me.tlpBasic.Controls.Add(Me.comboChannel1, 1, 3)
        Me.tlpBasic.Controls.Add(Me.comboChannel2, 1, 4)
        Me.tlpBasic.Controls.Add(Me.comboChannel3, 1, 5)
        Me.tlpBasic.Controls.Add(Me.comboChannel4, 1, 6)
        Me.tlpBasic.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpBasic.Location = New System.Drawing.Point(3, 3)
        Me.tlpBasic.Name = "tlpBasic"
        Me.tlpBasic.RowCount = 20
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpBasic.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBasic.Size = New System.Drawing.Size(569, 576)
        Me.tlpBasic.TabIndex = 97
        '
        'btnConfigGen2Reader
        '
        Me.btnConfigGen2Reader.AutoSize = True
        Me.btnConfigGen2Reader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnConfigGen2Reader.BackColor = System.Drawing.SystemColors.Control
        Me.btnConfigGen2Reader.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnConfigGen2Reader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnConfigGen2Reader.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnConfigGen2Reader.FlatAppearance.BorderSize = 3
        Me.btnConfigGen2Reader.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnConfigGen2Reader.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnConfigGen2Reader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnConfigGen2Reader.Location = New System.Drawing.Point(131, 547)
        Me.btnConfigGen2Reader.Name = "btnConfigGen2Reader"
        Me.btnConfigGen2Reader.Size = New System.Drawing.Size(435, 26)
        Me.btnConfigGen2Reader.TabIndex = 109
        Me.btnConfigGen2Reader.Text = "btnConfigGen2Reader"
        Me.btnConfigGen2Reader.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnConfigGen2Reader.UseVisualStyleBackColor = True
        '
        'lblChannel1
        '
        Me.lblChannel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChannel1.AutoSize = True
        Me.lblChannel1.BackColor = System.Drawing.SystemColors.Control
        Me.lblChannel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChannel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblChannel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChannel1.Location = New System.Drawing.Point(4, 81)
        Me.lblChannel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChannel1.Name = "lblChannel1"
        Me.lblChannel1.Size = New System.Drawing.Size(77, 16)
        Me.lblChannel1.TabIndex = 100
        Me.lblChannel1.Text = "lblChannel1"
        '
        'lblReader
        '
        Me.lblReader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblReader.AutoSize = True
        Me.lblReader.Location = New System.Drawing.Point(4, 0)
        Me.lblReader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReader.Name = "lblReader"
        Me.lblReader.Size = New System.Drawing.Size(67, 16)
        Me.lblReader.TabIndex = 95
        Me.lblReader.Text = "lblReader"
        '
        'lblReaderNumber
        '
        Me.lblReaderNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblReaderNumber.AutoSize = True
        Me.lblReaderNumber.Location = New System.Drawing.Point(131, 0)
        Me.lblReaderNumber.Name = "lblReaderNumber"
        Me.lblReaderNumber.Size = New System.Drawing.Size(39, 16)
        Me.lblReaderNumber.TabIndex = 96
        Me.lblReaderNumber.Text = "1 or 2"
        '
        'cboxEntryModeBasic
        '
        Me.cboxEntryModeBasic.DisplayMember = "Key"
        Me.cboxEntryModeBasic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxEntryModeBasic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxEntryModeBasic.FormattingEnabled = True
        Me.cboxEntryModeBasic.IntegralHeight = False
        Me.cboxEntryModeBasic.Location = New System.Drawing.Point(131, 187)
        Me.cboxEntryModeBasic.MaxLength = 20
        Me.cboxEntryModeBasic.Name = "cboxEntryModeBasic"
        Me.cboxEntryModeBasic.Size = New System.Drawing.Size(435, 24)
        Me.cboxEntryModeBasic.TabIndex = 90
        Me.cboxEntryModeBasic.ValueMember = "Value"
        '
        'lblEntryModeBasic
        '
        Me.lblEntryModeBasic.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEntryModeBasic.AutoSize = True
        Me.lblEntryModeBasic.BackColor = System.Drawing.SystemColors.Control
        Me.lblEntryModeBasic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEntryModeBasic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblEntryModeBasic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEntryModeBasic.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEntryModeBasic.Location = New System.Drawing.Point(4, 189)
        Me.lblEntryModeBasic.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEntryModeBasic.Name = "lblEntryModeBasic"
        Me.lblEntryModeBasic.Size = New System.Drawing.Size(120, 16)
        Me.lblEntryModeBasic.TabIndex = 91
        Me.lblEntryModeBasic.Text = "lblEntryModeBasic"
        '
        'chkFAByTZ
        '
        Me.chkFAByTZ.AutoSize = True
        Me.chkFAByTZ.BackColor = System.Drawing.SystemColors.Control
        Me.chkFAByTZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpBasic.SetColumnSpan(Me.chkFAByTZ, 2)
        Me.chkFAByTZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFAByTZ.Location = New System.Drawing.Point(3, 411)
        Me.chkFAByTZ.Name = "chkFAByTZ"
        Me.chkFAByTZ.Size = New System.Drawing.Size(97, 20)
        Me.chkFAByTZ.TabIndex = 82
        Me.chkFAByTZ.Text = "chkFAByTZ"
        Me.chkFAByTZ.UseVisualStyleBackColor = True
        '
        'cboAreaExit
        '
        Me.cboAreaExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAreaExit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAreaExit.FormattingEnabled = True
        Me.cboAreaExit.IntegralHeight = False
        Me.cboAreaExit.Location = New System.Drawing.Point(131, 323)
        Me.cboAreaExit.MaxLength = 20
        Me.cboAreaExit.Name = "cboAreaExit"
        Me.cboAreaExit.Size = New System.Drawing.Size(435, 24)
        Me.cboAreaExit.TabIndex = 4
        '
        'lblExitFrom
        '
        Me.lblExitFrom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExitFrom.AutoSize = True
        Me.lblExitFrom.BackColor = System.Drawing.SystemColors.Control
        Me.lblExitFrom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExitFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblExitFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExitFrom.Location = New System.Drawing.Point(4, 327)
        Me.lblExitFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblExitFrom.Name = "lblExitFrom"
        Me.lblExitFrom.Size = New System.Drawing.Size(73, 16)
        Me.lblExitFrom.TabIndex = 77
        Me.lblExitFrom.Text = "lblExitFrom"
        '
        'checkAccessByTZ
        '
        Me.checkAccessByTZ.AutoSize = True
        Me.checkAccessByTZ.BackColor = System.Drawing.SystemColors.Control
        Me.checkAccessByTZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpBasic.SetColumnSpan(Me.checkAccessByTZ, 2)
        Me.checkAccessByTZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkAccessByTZ.Location = New System.Drawing.Point(3, 271)
        Me.checkAccessByTZ.Name = "checkAccessByTZ"
        Me.checkAccessByTZ.Size = New System.Drawing.Size(140, 20)
        Me.checkAccessByTZ.TabIndex = 78
        Me.checkAccessByTZ.Text = "checkAccessByTZ"
        Me.checkAccessByTZ.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.tlpBasic.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblAccesDeniedAllowed)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtBadIDNumber)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblAccesDeniedAllowed2)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtDeniedBlockTime)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblAccesDeniedAllowed3)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 437)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(563, 44)
        Me.FlowLayoutPanel1.TabIndex = 97
        '
        'lblAccesDeniedAllowed
        '
        Me.lblAccesDeniedAllowed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAccesDeniedAllowed.AutoSize = True
        Me.lblAccesDeniedAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccesDeniedAllowed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccesDeniedAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblAccesDeniedAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccesDeniedAllowed.Location = New System.Drawing.Point(4, 6)
        Me.lblAccesDeniedAllowed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAccesDeniedAllowed.Name = "lblAccesDeniedAllowed"
        Me.lblAccesDeniedAllowed.Size = New System.Drawing.Size(151, 16)
        Me.lblAccesDeniedAllowed.TabIndex = 83
        Me.lblAccesDeniedAllowed.Text = "lblAccesDeniedAllowed"
        '
        'txtBadIDNumber
        '
        Me.txtBadIDNumber.Location = New System.Drawing.Point(162, 3)
        Me.txtBadIDNumber.MaxLength = 3
        Me.txtBadIDNumber.Name = "txtBadIDNumber"
        Me.txtBadIDNumber.Size = New System.Drawing.Size(38, 22)
        Me.txtBadIDNumber.TabIndex = 88
        '
        'lblAccesDeniedAllowed2
        '
        Me.lblAccesDeniedAllowed2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAccesDeniedAllowed2.AutoSize = True
        Me.lblAccesDeniedAllowed2.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccesDeniedAllowed2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccesDeniedAllowed2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblAccesDeniedAllowed2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccesDeniedAllowed2.Location = New System.Drawing.Point(207, 6)
        Me.lblAccesDeniedAllowed2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAccesDeniedAllowed2.Name = "lblAccesDeniedAllowed2"
        Me.lblAccesDeniedAllowed2.Size = New System.Drawing.Size(158, 16)
        Me.lblAccesDeniedAllowed2.TabIndex = 85
        Me.lblAccesDeniedAllowed2.Text = "lblAccesDeniedAllowed2"
        '
        'txtDeniedBlockTime
        '
        Me.txtDeniedBlockTime.Location = New System.Drawing.Point(372, 3)
        Me.txtDeniedBlockTime.MaxLength = 3
        Me.txtDeniedBlockTime.Name = "txtDeniedBlockTime"
        Me.txtDeniedBlockTime.Size = New System.Drawing.Size(46, 22)
        Me.txtDeniedBlockTime.TabIndex = 89
        '
        'lblAccesDeniedAllowed3
        '
        Me.lblAccesDeniedAllowed3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAccesDeniedAllowed3.AutoSize = True
        Me.lblAccesDeniedAllowed3.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccesDeniedAllowed3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccesDeniedAllowed3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblAccesDeniedAllowed3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccesDeniedAllowed3.Location = New System.Drawing.Point(4, 28)
        Me.lblAccesDeniedAllowed3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAccesDeniedAllowed3.Name = "lblAccesDeniedAllowed3"
        Me.lblAccesDeniedAllowed3.Size = New System.Drawing.Size(158, 16)
        Me.lblAccesDeniedAllowed3.TabIndex = 87
        Me.lblAccesDeniedAllowed3.Text = "lblAccesDeniedAllowed3"
        Me.lblAccesDeniedAllowed3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblUsersRequired
        '
        Me.lblUsersRequired.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUsersRequired.AutoSize = True
        Me.lblUsersRequired.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsersRequired.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUsersRequired.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblUsersRequired.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsersRequired.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUsersRequired.Location = New System.Drawing.Point(4, 491)
        Me.lblUsersRequired.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUsersRequired.Name = "lblUsersRequired"
        Me.lblUsersRequired.Size = New System.Drawing.Size(113, 16)
        Me.lblUsersRequired.TabIndex = 94
        Me.lblUsersRequired.Text = "lblUsersRequired"
        '
        'cboxUsersRequired
        '
        Me.cboxUsersRequired.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxUsersRequired.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxUsersRequired.FormattingEnabled = True
        Me.cboxUsersRequired.IntegralHeight = False
        Me.cboxUsersRequired.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cboxUsersRequired.Location = New System.Drawing.Point(131, 487)
        Me.cboxUsersRequired.MaxLength = 20
        Me.cboxUsersRequired.Name = "cboxUsersRequired"
        Me.cboxUsersRequired.Size = New System.Drawing.Size(435, 24)
        Me.cboxUsersRequired.TabIndex = 93
        '
        'lblCamera
        '
        Me.lblCamera.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCamera.AutoSize = True
        Me.lblCamera.BackColor = System.Drawing.SystemColors.Control
        Me.lblCamera.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCamera.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblCamera.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCamera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCamera.Location = New System.Drawing.Point(4, 521)
        Me.lblCamera.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCamera.Name = "lblCamera"
        Me.lblCamera.Size = New System.Drawing.Size(69, 16)
        Me.lblCamera.TabIndex = 98
        Me.lblCamera.Text = "lblCamera"
        '
        'comboCamera
        '
        Me.comboCamera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboCamera.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCamera.FormattingEnabled = True
        Me.comboCamera.Location = New System.Drawing.Point(131, 517)
        Me.comboCamera.Name = "comboCamera"
        Me.comboCamera.Size = New System.Drawing.Size(435, 24)
        Me.comboCamera.TabIndex = 99
        '
        'lblChannel4
        '
        Me.lblChannel4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChannel4.AutoSize = True
        Me.lblChannel4.BackColor = System.Drawing.SystemColors.Control
        Me.lblChannel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChannel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblChannel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChannel4.Location = New System.Drawing.Point(4, 162)
        Me.lblChannel4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChannel4.Name = "lblChannel4"
        Me.lblChannel4.Size = New System.Drawing.Size(77, 16)
        Me.lblChannel4.TabIndex = 103
        Me.lblChannel4.Text = "lblChannel4"
        '
        'lblChannel3
        '
        Me.lblChannel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChannel3.AutoSize = True
        Me.lblChannel3.BackColor = System.Drawing.SystemColors.Control
        Me.lblChannel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChannel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblChannel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChannel3.Location = New System.Drawing.Point(4, 135)
        Me.lblChannel3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChannel3.Name = "lblChannel3"
        Me.lblChannel3.Size = New System.Drawing.Size(77, 16)
        Me.lblChannel3.TabIndex = 102
        Me.lblChannel3.Text = "lblChannel3"
        '
        'lblChannel2
        '
        Me.lblChannel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChannel2.AutoSize = True
        Me.lblChannel2.BackColor = System.Drawing.SystemColors.Control
        Me.lblChannel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChannel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblChannel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChannel2.Location = New System.Drawing.Point(4, 108)
        Me.lblChannel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChannel2.Name = "lblChannel2"
        Me.lblChannel2.Size = New System.Drawing.Size(77, 16)
        Me.lblChannel2.TabIndex = 101
        Me.lblChannel2.Text = "lblChannel2"
        '
        'comboChannel1
        '
        Me.comboChannel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboChannel1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboChannel1.FormattingEnabled = True
        Me.comboChannel1.Location = New System.Drawing.Point(131, 79)
        Me.comboChannel1.Name = "comboChannel1"
        Me.comboChannel1.Size = New System.Drawing.Size(435, 24)
        Me.comboChannel1.TabIndex = 104
        '
        'comboChannel2
        '
        Me.comboChannel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboChannel2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboChannel2.FormattingEnabled = True
        Me.comboChannel2.Location = New System.Drawing.Point(131, 106)
        Me.comboChannel2.Name = "comboChannel2"
        Me.comboChannel2.Size = New System.Drawing.Size(435, 24)
        Me.comboChannel2.TabIndex = 105
        '
        'comboChannel3
        '
        Me.comboChannel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboChannel3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboChannel3.FormattingEnabled = True
        Me.comboChannel3.Location = New System.Drawing.Point(131, 133)
        Me.comboChannel3.Name = "comboChannel3"
        Me.comboChannel3.Size = New System.Drawing.Size(435, 24)
        Me.comboChannel3.TabIndex = 106
        '
        'comboChannel4
        '
        Me.comboChannel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboChannel4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboChannel4.FormattingEnabled = True
        Me.comboChannel4.Location = New System.Drawing.Point(131, 160)
        Me.comboChannel4.Name = "comboChannel4"
        Me.comboChannel4.Size = New System.Drawing.Size(435, 24)
        Me.comboChannel4.TabIndex = 107
        '
        'tabTZ
        '
        Me.tabTZ.BackColor = System.Drawing.Color.Transparent
        Me.tabTZ.Controls.Add(Me.dgvTZ)
        Me.tabTZ.Location = New System.Drawing.Point(4, 28)
        Me.tabTZ.Name = "tabTZ"
        Me.tabTZ.Size = New System.Drawing.Size(575, 610)
        Me.tabTZ.TabIndex = 2
        Me.tabTZ.Text = "tabTZ"
        Me.tabTZ.UseVisualStyleBackColor = True
        '
        'tabBiometric
        '
        Me.tabBiometric.BackColor = System.Drawing.Color.Transparent
        Me.tabBiometric.Controls.Add(Me.TableLayoutPanel4)
        Me.tabBiometric.Location = New System.Drawing.Point(4, 28)
        Me.tabBiometric.Name = "tabBiometric"
        Me.tabBiometric.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBiometric.Size = New System.Drawing.Size(575, 610)
        Me.tabBiometric.TabIndex = 1
        Me.tabBiometric.Text = "tabBiometric"
        Me.tabBiometric.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoScroll = True
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtWrong_Finger, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.cboxSensitivity, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.chkSend_Wrong_Finger, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.cbBacklightKeypad, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboxSecurity, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.cboxSerial, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.cbBacklight, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.cbBuzzer, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.tlpKeypadBio, 0, 7)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 8
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(569, 604)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'txtWrong_Finger
        '
        Me.txtWrong_Finger.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWrong_Finger.Location = New System.Drawing.Point(180, 162)
        Me.txtWrong_Finger.MaxLength = 10
        Me.txtWrong_Finger.Name = "txtWrong_Finger"
        Me.txtWrong_Finger.Size = New System.Drawing.Size(386, 22)
        Me.txtWrong_Finger.TabIndex = 2
        '
        'cboxSensitivity
        '
        Me.cboxSensitivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxSensitivity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxSensitivity.FormattingEnabled = True
        Me.cboxSensitivity.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.cboxSensitivity.Location = New System.Drawing.Point(180, 57)
        Me.cboxSensitivity.Name = "cboxSensitivity"
        Me.cboxSensitivity.Size = New System.Drawing.Size(386, 24)
        Me.cboxSensitivity.TabIndex = 89
        '
        'chkSend_Wrong_Finger
        '
        Me.chkSend_Wrong_Finger.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSend_Wrong_Finger.AutoSize = True
        Me.chkSend_Wrong_Finger.BackColor = System.Drawing.SystemColors.Control
        Me.chkSend_Wrong_Finger.Location = New System.Drawing.Point(3, 163)
        Me.chkSend_Wrong_Finger.Name = "chkSend_Wrong_Finger"
        Me.chkSend_Wrong_Finger.Size = New System.Drawing.Size(171, 20)
        Me.chkSend_Wrong_Finger.TabIndex = 1
        Me.chkSend_Wrong_Finger.Text = "chkSend_Wrong_Finger"
        Me.chkSend_Wrong_Finger.UseVisualStyleBackColor = True
        '
        'cbBacklightKeypad
        '
        Me.cbBacklightKeypad.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbBacklightKeypad.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.cbBacklightKeypad, 2)
        Me.cbBacklightKeypad.Location = New System.Drawing.Point(3, 136)
        Me.cbBacklightKeypad.Name = "cbBacklightKeypad"
        Me.cbBacklightKeypad.Size = New System.Drawing.Size(143, 20)
        Me.cbBacklightKeypad.TabIndex = 103
        Me.cbBacklightKeypad.Text = "cbBacklightKeypad"
        Me.cbBacklightKeypad.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(4, 59)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "Label4"
        '
        'cboxSecurity
        '
        Me.cboxSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxSecurity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxSecurity.FormattingEnabled = True
        Me.cboxSecurity.Location = New System.Drawing.Point(180, 30)
        Me.cboxSecurity.Name = "cboxSecurity"
        Me.cboxSecurity.Size = New System.Drawing.Size(386, 24)
        Me.cboxSecurity.TabIndex = 2
        '
        'cboxSerial
        '
        Me.cboxSerial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxSerial.DropDownWidth = 500
        Me.cboxSerial.IntegralHeight = False
        Me.cboxSerial.Location = New System.Drawing.Point(180, 3)
        Me.cboxSerial.MaxLength = 12
        Me.cboxSerial.Name = "cboxSerial"
        Me.cboxSerial.Size = New System.Drawing.Size(386, 24)
        Me.cboxSerial.TabIndex = 95
        Me.cboxSerial.Text = "00-00-00-000"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(4, 32)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 88
        Me.Label5.Text = "Label5"
        '
        'cbBacklight
        '
        Me.cbBacklight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbBacklight.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.cbBacklight, 2)
        Me.cbBacklight.Location = New System.Drawing.Point(3, 110)
        Me.cbBacklight.Name = "cbBacklight"
        Me.cbBacklight.Size = New System.Drawing.Size(96, 20)
        Me.cbBacklight.TabIndex = 94
        Me.cbBacklight.Text = "cbBacklight"
        Me.cbBacklight.UseVisualStyleBackColor = True
        '
        'cbBuzzer
        '
        Me.cbBuzzer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbBuzzer.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.cbBuzzer, 2)
        Me.cbBuzzer.Location = New System.Drawing.Point(3, 84)
        Me.cbBuzzer.Name = "cbBuzzer"
        Me.cbBuzzer.Size = New System.Drawing.Size(81, 20)
        Me.cbBuzzer.TabIndex = 93
        Me.cbBuzzer.Text = "cbBuzzer"
        Me.cbBuzzer.UseVisualStyleBackColor = True
        '
        'tlpKeypadBio
        '
        Me.tlpKeypadBio.ColumnCount = 2
        Me.TableLayoutPanel4.SetColumnSpan(Me.tlpKeypadBio, 2)
        Me.tlpKeypadBio.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpKeypadBio.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKeypadBio.Controls.Add(Me.lblPINLength, 0, 4)
        Me.tlpKeypadBio.Controls.Add(Me.txtB, 1, 3)
        Me.tlpKeypadBio.Controls.Add(Me.lblEntryMode, 0, 0)
        Me.tlpKeypadBio.Controls.Add(Me.chkSendB, 0, 3)
        Me.tlpKeypadBio.Controls.Add(Me.txtA, 1, 2)
        Me.tlpKeypadBio.Controls.Add(Me.cboxEntryModeBio, 1, 0)
        Me.tlpKeypadBio.Controls.Add(Me.chkSend_Wrong_Code, 0, 1)
        Me.tlpKeypadBio.Controls.Add(Me.chkSend_A, 0, 2)
        Me.tlpKeypadBio.Controls.Add(Me.txtWrong_Code, 1, 1)
        Me.tlpKeypadBio.Controls.Add(Me.FlowLayoutPanel2, 1, 4)
        Me.tlpKeypadBio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpKeypadBio.Location = New System.Drawing.Point(3, 190)
        Me.tlpKeypadBio.Name = "tlpKeypadBio"
        Me.tlpKeypadBio.RowCount = 5
        Me.tlpKeypadBio.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpKeypadBio.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpKeypadBio.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpKeypadBio.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpKeypadBio.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpKeypadBio.Size = New System.Drawing.Size(563, 411)
        Me.tlpKeypadBio.TabIndex = 104
        '
        'lblPINLength
        '
        Me.lblPINLength.AutoSize = True
        Me.lblPINLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblPINLength.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPINLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblPINLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPINLength.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPINLength.Location = New System.Drawing.Point(4, 138)
        Me.lblPINLength.Margin = New System.Windows.Forms.Padding(4, 20, 4, 0)
        Me.lblPINLength.Name = "lblPINLength"
        Me.lblPINLength.Size = New System.Drawing.Size(83, 16)
        Me.lblPINLength.TabIndex = 92
        Me.lblPINLength.Text = "lblPINLength"
        '
        'txtB
        '
        Me.txtB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtB.Location = New System.Drawing.Point(175, 93)
        Me.txtB.MaxLength = 10
        Me.txtB.Name = "txtB"
        Me.txtB.Size = New System.Drawing.Size(385, 22)
        Me.txtB.TabIndex = 8
        '
        'lblEntryMode
        '
        Me.lblEntryMode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEntryMode.AutoSize = True
        Me.lblEntryMode.BackColor = System.Drawing.SystemColors.Control
        Me.lblEntryMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblEntryMode.Location = New System.Drawing.Point(4, 14)
        Me.lblEntryMode.Margin = New System.Windows.Forms.Padding(4, 10, 4, 0)
        Me.lblEntryMode.Name = "lblEntryMode"
        Me.lblEntryMode.Size = New System.Drawing.Size(86, 16)
        Me.lblEntryMode.TabIndex = 91
        Me.lblEntryMode.Text = "lblEntryMode"
        '
        'chkSendB
        '
        Me.chkSendB.AutoSize = True
        Me.chkSendB.BackColor = System.Drawing.SystemColors.Control
        Me.chkSendB.Location = New System.Drawing.Point(3, 93)
        Me.chkSendB.Name = "chkSendB"
        Me.chkSendB.Size = New System.Drawing.Size(88, 20)
        Me.chkSendB.TabIndex = 7
        Me.chkSendB.Text = "chkSendB"
        Me.chkSendB.UseVisualStyleBackColor = True
        '
        'txtA
        '
        Me.txtA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtA.Location = New System.Drawing.Point(175, 65)
        Me.txtA.MaxLength = 10
        Me.txtA.Name = "txtA"
        Me.txtA.Size = New System.Drawing.Size(385, 22)
        Me.txtA.TabIndex = 6
        '
        'cboxEntryModeBio
        '
        Me.cboxEntryModeBio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxEntryModeBio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxEntryModeBio.FormattingEnabled = True
        Me.cboxEntryModeBio.Location = New System.Drawing.Point(175, 10)
        Me.cboxEntryModeBio.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.cboxEntryModeBio.Name = "cboxEntryModeBio"
        Me.cboxEntryModeBio.Size = New System.Drawing.Size(385, 24)
        Me.cboxEntryModeBio.TabIndex = 0
        '
        'chkSend_Wrong_Code
        '
        Me.chkSend_Wrong_Code.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSend_Wrong_Code.AutoSize = True
        Me.chkSend_Wrong_Code.BackColor = System.Drawing.SystemColors.Control
        Me.chkSend_Wrong_Code.Location = New System.Drawing.Point(3, 38)
        Me.chkSend_Wrong_Code.Name = "chkSend_Wrong_Code"
        Me.chkSend_Wrong_Code.Size = New System.Drawing.Size(166, 20)
        Me.chkSend_Wrong_Code.TabIndex = 3
        Me.chkSend_Wrong_Code.Text = "chkSend_Wrong_Code"
        Me.chkSend_Wrong_Code.UseVisualStyleBackColor = True
        '
        'chkSend_A
        '
        Me.chkSend_A.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSend_A.AutoSize = True
        Me.chkSend_A.BackColor = System.Drawing.SystemColors.Control
        Me.chkSend_A.Location = New System.Drawing.Point(3, 66)
        Me.chkSend_A.Name = "chkSend_A"
        Me.chkSend_A.Size = New System.Drawing.Size(95, 20)
        Me.chkSend_A.TabIndex = 5
        Me.chkSend_A.Text = "chkSend_A"
        Me.chkSend_A.UseVisualStyleBackColor = True
        '
        'txtWrong_Code
        '
        Me.txtWrong_Code.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWrong_Code.Location = New System.Drawing.Point(175, 37)
        Me.txtWrong_Code.MaxLength = 10
        Me.txtWrong_Code.Name = "txtWrong_Code"
        Me.txtWrong_Code.Size = New System.Drawing.Size(385, 22)
        Me.txtWrong_Code.TabIndex = 4
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.Controls.Add(Me.RadioButtonPIN0)
        Me.FlowLayoutPanel2.Controls.Add(Me.RadioButtonPIN1)
        Me.FlowLayoutPanel2.Controls.Add(Me.RadioButtonPINDefault)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(175, 138)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 20, 3, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(385, 78)
        Me.FlowLayoutPanel2.TabIndex = 93
        '
        'RadioButtonPIN0
        '
        Me.RadioButtonPIN0.AutoSize = True
        Me.FlowLayoutPanel2.SetFlowBreak(Me.RadioButtonPIN0, True)
        Me.RadioButtonPIN0.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonPIN0.Name = "RadioButtonPIN0"
        Me.RadioButtonPIN0.Size = New System.Drawing.Size(128, 20)
        Me.RadioButtonPIN0.TabIndex = 0
        Me.RadioButtonPIN0.TabStop = True
        Me.RadioButtonPIN0.Text = "RadioButtonPIN0"
        Me.RadioButtonPIN0.UseVisualStyleBackColor = True
        '
        'RadioButtonPIN1
        '
        Me.RadioButtonPIN1.AutoSize = True
        Me.FlowLayoutPanel2.SetFlowBreak(Me.RadioButtonPIN1, True)
        Me.RadioButtonPIN1.Location = New System.Drawing.Point(3, 29)
        Me.RadioButtonPIN1.Name = "RadioButtonPIN1"
        Me.RadioButtonPIN1.Size = New System.Drawing.Size(128, 20)
        Me.RadioButtonPIN1.TabIndex = 1
        Me.RadioButtonPIN1.TabStop = True
        Me.RadioButtonPIN1.Text = "RadioButtonPIN1"
        Me.RadioButtonPIN1.UseVisualStyleBackColor = True
        '
        'RadioButtonPINDefault
        '
        Me.RadioButtonPINDefault.AutoSize = True
        Me.RadioButtonPINDefault.Location = New System.Drawing.Point(3, 55)
        Me.RadioButtonPINDefault.Name = "RadioButtonPINDefault"
        Me.RadioButtonPINDefault.Size = New System.Drawing.Size(163, 20)
        Me.RadioButtonPINDefault.TabIndex = 2
        Me.RadioButtonPINDefault.TabStop = True
        Me.RadioButtonPINDefault.Text = "RadioButtonPINDefault"
        Me.RadioButtonPINDefault.UseVisualStyleBackColor = True
        '
        'tabDisplay
        '
        Me.tabDisplay.Controls.Add(Me.TableLayoutPanel3)
        Me.tabDisplay.Location = New System.Drawing.Point(4, 28)
        Me.tabDisplay.Name = "tabDisplay"
        Me.tabDisplay.Size = New System.Drawing.Size(575, 610)
        Me.tabDisplay.TabIndex = 3
        Me.tabDisplay.Text = "tabDisplay"
        Me.tabDisplay.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoScroll = True
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.txtCardNumberExpiryTime, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.checkCardNumberPermanent, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.lblCardNumberPermanent, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.checkSendCardNumber, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lblSendCardNumber, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lblEnableDisplay, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckEventCodePermanent, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblDisplayAddress, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.comboDisplayAddress, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.checkEnableDisplay, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblEventCodeExpiryTime, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblEventCodePermanent, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtEventCodeExpiryTime, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblCardNumberExpiryTime, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.lblDisplayText1, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.lblDisplayText2, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.lblDisplayText3, 0, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.btnDisplayText1, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.btnDisplayText2, 1, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.btnDisplayText3, 1, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.txtDisplayText3, 0, 12)
        Me.TableLayoutPanel3.Controls.Add(Me.txtDisplayText2, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.txtDisplayText1, 0, 8)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.TableLayoutPanel3.RowCount = 14
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(575, 610)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'txtCardNumberExpiryTime
        '
        Me.txtCardNumberExpiryTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNumberExpiryTime.Location = New System.Drawing.Point(457, 151)
        Me.txtCardNumberExpiryTime.MaxLength = 3
        Me.txtCardNumberExpiryTime.Name = "txtCardNumberExpiryTime"
        Me.txtCardNumberExpiryTime.Size = New System.Drawing.Size(115, 22)
        Me.txtCardNumberExpiryTime.TabIndex = 13
        '
        'checkCardNumberPermanent
        '
        Me.checkCardNumberPermanent.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkCardNumberPermanent.AutoSize = True
        Me.checkCardNumberPermanent.Location = New System.Drawing.Point(457, 131)
        Me.checkCardNumberPermanent.Name = "checkCardNumberPermanent"
        Me.checkCardNumberPermanent.Size = New System.Drawing.Size(15, 14)
        Me.checkCardNumberPermanent.TabIndex = 11
        Me.checkCardNumberPermanent.UseVisualStyleBackColor = True
        '
        'lblCardNumberPermanent
        '
        Me.lblCardNumberPermanent.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCardNumberPermanent.AutoSize = True
        Me.lblCardNumberPermanent.Location = New System.Drawing.Point(3, 130)
        Me.lblCardNumberPermanent.Name = "lblCardNumberPermanent"
        Me.lblCardNumberPermanent.Size = New System.Drawing.Size(163, 16)
        Me.lblCardNumberPermanent.TabIndex = 10
        Me.lblCardNumberPermanent.Text = "lblCardNumberPermanent"
        '
        'checkSendCardNumber
        '
        Me.checkSendCardNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkSendCardNumber.AutoSize = True
        Me.checkSendCardNumber.Location = New System.Drawing.Point(457, 111)
        Me.checkSendCardNumber.Name = "checkSendCardNumber"
        Me.checkSendCardNumber.Size = New System.Drawing.Size(15, 14)
        Me.checkSendCardNumber.TabIndex = 9
        Me.checkSendCardNumber.UseVisualStyleBackColor = True
        '
        'lblSendCardNumber
        '
        Me.lblSendCardNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSendCardNumber.AutoSize = True
        Me.lblSendCardNumber.Location = New System.Drawing.Point(3, 110)
        Me.lblSendCardNumber.Name = "lblSendCardNumber"
        Me.lblSendCardNumber.Size = New System.Drawing.Size(130, 16)
        Me.lblSendCardNumber.TabIndex = 8
        Me.lblSendCardNumber.Text = "lblSendCardNumber"
        '
        'lblEnableDisplay
        '
        Me.lblEnableDisplay.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEnableDisplay.AutoSize = True
        Me.lblEnableDisplay.Location = New System.Drawing.Point(3, 12)
        Me.lblEnableDisplay.Name = "lblEnableDisplay"
        Me.lblEnableDisplay.Size = New System.Drawing.Size(110, 16)
        Me.lblEnableDisplay.TabIndex = 5
        Me.lblEnableDisplay.Text = "lblEnableDisplay"
        '
        'CheckEventCodePermanent
        '
        Me.CheckEventCodePermanent.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckEventCodePermanent.AutoSize = True
        Me.CheckEventCodePermanent.Location = New System.Drawing.Point(457, 63)
        Me.CheckEventCodePermanent.Name = "CheckEventCodePermanent"
        Me.CheckEventCodePermanent.Size = New System.Drawing.Size(15, 14)
        Me.CheckEventCodePermanent.TabIndex = 4
        Me.CheckEventCodePermanent.UseVisualStyleBackColor = True
        '
        'lblDisplayAddress
        '
        Me.lblDisplayAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDisplayAddress.AutoSize = True
        Me.lblDisplayAddress.Location = New System.Drawing.Point(3, 37)
        Me.lblDisplayAddress.Name = "lblDisplayAddress"
        Me.lblDisplayAddress.Size = New System.Drawing.Size(118, 16)
        Me.lblDisplayAddress.TabIndex = 0
        Me.lblDisplayAddress.Text = "lblDisplayAddress"
        '
        'comboDisplayAddress
        '
        Me.comboDisplayAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboDisplayAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDisplayAddress.FormattingEnabled = True
        Me.comboDisplayAddress.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.comboDisplayAddress.Location = New System.Drawing.Point(457, 33)
        Me.comboDisplayAddress.Name = "comboDisplayAddress"
        Me.comboDisplayAddress.Size = New System.Drawing.Size(115, 24)
        Me.comboDisplayAddress.TabIndex = 1
        '
        'checkEnableDisplay
        '
        Me.checkEnableDisplay.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkEnableDisplay.AutoSize = True
        Me.checkEnableDisplay.Location = New System.Drawing.Point(457, 13)
        Me.checkEnableDisplay.Name = "checkEnableDisplay"
        Me.checkEnableDisplay.Size = New System.Drawing.Size(15, 14)
        Me.checkEnableDisplay.TabIndex = 2
        Me.checkEnableDisplay.UseVisualStyleBackColor = True
        '
        'lblEventCodeExpiryTime
        '
        Me.lblEventCodeExpiryTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEventCodeExpiryTime.AutoSize = True
        Me.lblEventCodeExpiryTime.Location = New System.Drawing.Point(3, 86)
        Me.lblEventCodeExpiryTime.Name = "lblEventCodeExpiryTime"
        Me.lblEventCodeExpiryTime.Size = New System.Drawing.Size(156, 16)
        Me.lblEventCodeExpiryTime.TabIndex = 3
        Me.lblEventCodeExpiryTime.Text = "lblEventCodeExpiryTime"
        '
        'lblEventCodePermanent
        '
        Me.lblEventCodePermanent.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEventCodePermanent.AutoSize = True
        Me.lblEventCodePermanent.Location = New System.Drawing.Point(3, 62)
        Me.lblEventCodePermanent.Name = "lblEventCodePermanent"
        Me.lblEventCodePermanent.Size = New System.Drawing.Size(153, 16)
        Me.lblEventCodePermanent.TabIndex = 6
        Me.lblEventCodePermanent.Text = "lblEventCodePermanent"
        '
        'txtEventCodeExpiryTime
        '
        Me.txtEventCodeExpiryTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEventCodeExpiryTime.Location = New System.Drawing.Point(457, 83)
        Me.txtEventCodeExpiryTime.MaxLength = 3
        Me.txtEventCodeExpiryTime.Name = "txtEventCodeExpiryTime"
        Me.txtEventCodeExpiryTime.Size = New System.Drawing.Size(115, 22)
        Me.txtEventCodeExpiryTime.TabIndex = 7
        '
        'lblCardNumberExpiryTime
        '
        Me.lblCardNumberExpiryTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCardNumberExpiryTime.AutoSize = True
        Me.lblCardNumberExpiryTime.Location = New System.Drawing.Point(3, 154)
        Me.lblCardNumberExpiryTime.Name = "lblCardNumberExpiryTime"
        Me.lblCardNumberExpiryTime.Size = New System.Drawing.Size(166, 16)
        Me.lblCardNumberExpiryTime.TabIndex = 12
        Me.lblCardNumberExpiryTime.Text = "lblCardNumberExpiryTime"
        '
        'lblDisplayText1
        '
        Me.lblDisplayText1.AutoSize = True
        Me.lblDisplayText1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDisplayText1.Location = New System.Drawing.Point(3, 186)
        Me.lblDisplayText1.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblDisplayText1.Name = "lblDisplayText1"
        Me.lblDisplayText1.Size = New System.Drawing.Size(448, 16)
        Me.lblDisplayText1.TabIndex = 16
        Me.lblDisplayText1.Text = "lblDisplayText1"
        Me.lblDisplayText1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDisplayText2
        '
        Me.lblDisplayText2.AutoSize = True
        Me.lblDisplayText2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDisplayText2.Location = New System.Drawing.Point(3, 239)
        Me.lblDisplayText2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblDisplayText2.Name = "lblDisplayText2"
        Me.lblDisplayText2.Size = New System.Drawing.Size(448, 16)
        Me.lblDisplayText2.TabIndex = 15
        Me.lblDisplayText2.Text = "lblDisplayText2"
        Me.lblDisplayText2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDisplayText3
        '
        Me.lblDisplayText3.AutoSize = True
        Me.lblDisplayText3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDisplayText3.Location = New System.Drawing.Point(3, 292)
        Me.lblDisplayText3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblDisplayText3.Name = "lblDisplayText3"
        Me.lblDisplayText3.Size = New System.Drawing.Size(448, 16)
        Me.lblDisplayText3.TabIndex = 14
        Me.lblDisplayText3.Text = "lblDisplayText3"
        Me.lblDisplayText3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDisplayText1
        '
        Me.btnDisplayText1.AutoSize = True
        Me.btnDisplayText1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisplayText1.Location = New System.Drawing.Point(457, 205)
        Me.btnDisplayText1.Name = "btnDisplayText1"
        Me.btnDisplayText1.Size = New System.Drawing.Size(114, 26)
        Me.btnDisplayText1.TabIndex = 17
        Me.btnDisplayText1.Tag = "1"
        Me.btnDisplayText1.Text = "btnDisplayText1"
        Me.btnDisplayText1.UseVisualStyleBackColor = True
        '
        'btnDisplayText2
        '
        Me.btnDisplayText2.AutoSize = True
        Me.btnDisplayText2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisplayText2.Location = New System.Drawing.Point(457, 258)
        Me.btnDisplayText2.Name = "btnDisplayText2"
        Me.btnDisplayText2.Size = New System.Drawing.Size(114, 26)
        Me.btnDisplayText2.TabIndex = 18
        Me.btnDisplayText2.Tag = "2"
        Me.btnDisplayText2.Text = "btnDisplayText2"
        Me.btnDisplayText2.UseVisualStyleBackColor = True
        '
        'btnDisplayText3
        '
        Me.btnDisplayText3.AutoSize = True
        Me.btnDisplayText3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDisplayText3.Location = New System.Drawing.Point(457, 311)
        Me.btnDisplayText3.Name = "btnDisplayText3"
        Me.btnDisplayText3.Size = New System.Drawing.Size(114, 26)
        Me.btnDisplayText3.TabIndex = 19
        Me.btnDisplayText3.Tag = "3"
        Me.btnDisplayText3.Text = "btnDisplayText3"
        Me.btnDisplayText3.UseVisualStyleBackColor = True
        '
        'txtDisplayText3
        '
        Me.txtDisplayText3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDisplayText3.Location = New System.Drawing.Point(3, 313)
        Me.txtDisplayText3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.txtDisplayText3.MaxLength = 16
        Me.txtDisplayText3.Name = "txtDisplayText3"
        Me.txtDisplayText3.Size = New System.Drawing.Size(448, 22)
        Me.txtDisplayText3.TabIndex = 22
        '
        'txtDisplayText2
        '
        Me.txtDisplayText2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDisplayText2.Location = New System.Drawing.Point(3, 260)
        Me.txtDisplayText2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.txtDisplayText2.MaxLength = 16
        Me.txtDisplayText2.Name = "txtDisplayText2"
        Me.txtDisplayText2.Size = New System.Drawing.Size(448, 22)
        Me.txtDisplayText2.TabIndex = 21
        '
        'txtDisplayText1
        '
        Me.txtDisplayText1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDisplayText1.Location = New System.Drawing.Point(3, 207)
        Me.txtDisplayText1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.txtDisplayText1.MaxLength = 16
        Me.txtDisplayText1.Name = "txtDisplayText1"
        Me.txtDisplayText1.Size = New System.Drawing.Size(448, 22)
        Me.txtDisplayText1.TabIndex = 20
        '
        'txtInfo
        '
        Me.txtInfo.BackColor = System.Drawing.SystemColors.Info
        Me.txtInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtInfo.ForeColor = System.Drawing.Color.Gray
        Me.txtInfo.Location = New System.Drawing.Point(3, 129)
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.Size = New System.Drawing.Size(280, 491)
        Me.txtInfo.TabIndex = 98
        Me.txtInfo.Text = ""
        '
        'picReader
        '
        Me.picReader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picReader.ImageLocation = ""
        Me.picReader.Location = New System.Drawing.Point(3, 3)
        Me.picReader.Name = "picReader"
        Me.picReader.Size = New System.Drawing.Size(280, 120)
        Me.picReader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picReader.TabIndex = 92
        Me.picReader.TabStop = False
        '
        'lblWebLink
        '
        Me.lblWebLink.AutoSize = True
        Me.lblWebLink.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.lblWebLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebLink.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWebLink.LinkColor = System.Drawing.SystemColors.Highlight
        Me.lblWebLink.Location = New System.Drawing.Point(3, 626)
        Me.lblWebLink.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblWebLink.Name = "lblWebLink"
        Me.lblWebLink.Size = New System.Drawing.Size(84, 16)
        Me.lblWebLink.TabIndex = 99
        Me.lblWebLink.TabStop = True
        Me.lblWebLink.Text = "lblWebLink"
        Me.lblWebLink.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 651)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 500.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tabReader, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnChange, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(881, 686)
        Me.TableLayoutPanel1.TabIndex = 159
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblWebLink, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInfo, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.picReader, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(592, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(286, 642)
        Me.TableLayoutPanel2.TabIndex = 159
        '
        'frmReader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(881, 686)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReader"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReader.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.tabBasic.PerformLayout()
        Me.tlpBasic.ResumeLayout(False)
        Me.tlpBasic.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.tabTZ.ResumeLayout(False)
        Me.tabBiometric.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.tlpKeypadBio.ResumeLayout(False)
        Me.tlpKeypadBio.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.tabDisplay.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.picReader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
