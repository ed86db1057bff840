Partial Class frmScenarios
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScenarios))
        Me.btnOpenAsNew = New System.Windows.Forms.Button()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.spScenarios = New AlveZo.ShapedPanel()
        Me.tlpScenarios = New System.Windows.Forms.TableLayoutPanel()
        Me.lblScenarios = New System.Windows.Forms.Label()
        Me.listScenarios = New System.Windows.Forms.ListBox()
        Me.spTriggerDevices = New AlveZo.ShapedPanel()
        Me.tlpTriggerDevice = New System.Windows.Forms.TableLayoutPanel()
        Me.btnClearDevices = New System.Windows.Forms.Button()
        Me.btnSetAllDevices = New System.Windows.Forms.Button()
        Me.panelTrigerDevices = New System.Windows.Forms.Panel()
        Me.clbOutputs = New System.Windows.Forms.CheckedListBox()
        Me.clbPortals = New System.Windows.Forms.CheckedListBox()
        Me.clbControlers = New System.Windows.Forms.CheckedListBox()
        Me.clbDoors = New System.Windows.Forms.CheckedListBox()
        Me.clbReaders = New System.Windows.Forms.CheckedListBox()
        Me.clbInputs = New System.Windows.Forms.CheckedListBox()
        Me.lblTriggerDevice = New System.Windows.Forms.Label()
        Me.spTriggerUsers = New AlveZo.ShapedPanel()
        Me.tlpTriggerUsers = New System.Windows.Forms.TableLayoutPanel()
        Me.clbUsers = New System.Windows.Forms.CheckedListBox()
        Me.btnClearUsers = New System.Windows.Forms.Button()
        Me.btnSetAllUsers = New System.Windows.Forms.Button()
        Me.lblTriggerUsers = New System.Windows.Forms.Label()
        Me.checkAllUsersTrigger = New System.Windows.Forms.CheckBox()
        Me.spTriggerOperators = New AlveZo.ShapedPanel()
        Me.tlpTriggerOperators = New System.Windows.Forms.TableLayoutPanel()
        Me.clbOperatorsAllowed = New System.Windows.Forms.CheckedListBox()
        Me.lblOperatorsAllowed = New System.Windows.Forms.Label()
        Me.btnSetAllTrigerOperators = New System.Windows.Forms.Button()
        Me.btnClearAllTrigerOperators = New System.Windows.Forms.Button()
        Me.spActions = New AlveZo.ShapedPanel()
        Me.tlpActions = New System.Windows.Forms.TableLayoutPanel()
        Me.tabActions = New System.Windows.Forms.TabControl()
        Me.tabOutputs = New System.Windows.Forms.TabPage()
        Me.tlpOutputs = New System.Windows.Forms.TableLayoutPanel()
        Me.clbOutputsDoAction = New System.Windows.Forms.CheckedListBox()
        Me.lblSelectOutputs = New System.Windows.Forms.Label()
        Me.btnClearOutputs = New System.Windows.Forms.Button()
        Me.lblSelectOutputAction = New System.Windows.Forms.Label()
        Me.btnTestOutputs = New System.Windows.Forms.Button()
        Me.rbOutputActionNothing = New System.Windows.Forms.RadioButton()
        Me.rbOutputActivateToggle = New System.Windows.Forms.RadioButton()
        Me.rbOutputOFF = New System.Windows.Forms.RadioButton()
        Me.rbOutputON = New System.Windows.Forms.RadioButton()
        Me.tabDoors = New System.Windows.Forms.TabPage()
        Me.tlpDoors = New System.Windows.Forms.TableLayoutPanel()
        Me.clbDoorsDoAction = New System.Windows.Forms.CheckedListBox()
        Me.rbDoorActionEnable = New System.Windows.Forms.RadioButton()
        Me.rbDoorActionNothing = New System.Windows.Forms.RadioButton()
        Me.rbDoorActionDisable = New System.Windows.Forms.RadioButton()
        Me.rbDoorActionRelease = New System.Windows.Forms.RadioButton()
        Me.btnTestDoors = New System.Windows.Forms.Button()
        Me.lblSelectDoors = New System.Windows.Forms.Label()
        Me.lblSelectDoorsAction = New System.Windows.Forms.Label()
        Me.btnClearDoors = New System.Windows.Forms.Button()
        Me.btnSetAllDoors = New System.Windows.Forms.Button()
        Me.tabSendMail = New System.Windows.Forms.TabPage()
        Me.tlpMail = New System.Windows.Forms.TableLayoutPanel()
        Me.checkSendMail = New System.Windows.Forms.CheckBox()
        Me.btnTestMail = New System.Windows.Forms.Button()
        Me.txtMailRecipients = New System.Windows.Forms.TextBox()
        Me.btnMailServerSettings = New System.Windows.Forms.Button()
        Me.lblMailHelp = New System.Windows.Forms.Label()
        Me.checkSendMailToUser = New System.Windows.Forms.CheckBox()
        Me.tabRunExe = New System.Windows.Forms.TabPage()
        Me.tlpRunExe = New System.Windows.Forms.TableLayoutPanel()
        Me.checkRunExeFile = New System.Windows.Forms.CheckBox()
        Me.txtExeArguments = New System.Windows.Forms.TextBox()
        Me.btnTestExe = New System.Windows.Forms.Button()
        Me.txtExeFile = New System.Windows.Forms.TextBox()
        Me.btnBrowseExeFile = New System.Windows.Forms.Button()
        Me.lblExeArguments = New System.Windows.Forms.Label()
        Me.tabPlaySound = New System.Windows.Forms.TabPage()
        Me.tlpSound = New System.Windows.Forms.TableLayoutPanel()
        Me.checkPlaySound = New System.Windows.Forms.CheckBox()
        Me.lblSoundOperators = New System.Windows.Forms.Label()
        Me.checkPlayAtServer = New System.Windows.Forms.CheckBox()
        Me.comboSound = New System.Windows.Forms.ComboBox()
        Me.btnTestSound = New System.Windows.Forms.Button()
        Me.clbSoundOperators = New System.Windows.Forms.CheckedListBox()
        Me.btnTestSoundAction = New System.Windows.Forms.Button()
        Me.btnClearOperatorsSound = New System.Windows.Forms.Button()
        Me.checkMessageToAllOperators = New System.Windows.Forms.CheckBox()
        Me.flpPlayCounts = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbSoundOnce = New System.Windows.Forms.RadioButton()
        Me.rbSoundContinious = New System.Windows.Forms.RadioButton()
        Me.rbSoundStop = New System.Windows.Forms.RadioButton()
        Me.tabSendMessageToOperators = New System.Windows.Forms.TabPage()
        Me.tlpOperatorMessage = New System.Windows.Forms.TableLayoutPanel()
        Me.checkSendOperatorMessage = New System.Windows.Forms.CheckBox()
        Me.clbOperatorsForMessage = New System.Windows.Forms.CheckedListBox()
        Me.btnTestMessage = New System.Windows.Forms.Button()
        Me.checkAllUsersMessage = New System.Windows.Forms.CheckBox()
        Me.btnClearUsersMessage = New System.Windows.Forms.Button()
        Me.flpMessageText = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblMessageText = New System.Windows.Forms.Label()
        Me.lblTextColor = New System.Windows.Forms.Label()
        Me.lblBackColor = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.flpMessageBox = New System.Windows.Forms.FlowLayoutPanel()
        Me.checkShowPopupMessage = New System.Windows.Forms.CheckBox()
        Me.checkMessageAutoClose = New System.Windows.Forms.CheckBox()
        Me.lblActions = New System.Windows.Forms.Label()
        Me.spTriggerEvent = New AlveZo.ShapedPanel()
        Me.tlpTriggerEvent = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTriggerEvent = New System.Windows.Forms.Label()
        Me.comboEvent = New System.Windows.Forms.ComboBox()
        Me.spEnableScenario = New AlveZo.ShapedPanel()
        Me.tlpEnableScenario = New System.Windows.Forms.TableLayoutPanel()
        Me.checkEnable = New System.Windows.Forms.CheckBox()
        Me.spScenarioName = New AlveZo.ShapedPanel()
        Me.tlpScenarioName = New System.Windows.Forms.TableLayoutPanel()
        Me.lblScenarioName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.ofdExeFile = New System.Windows.Forms.OpenFileDialog()
        Me.cdColor = New System.Windows.Forms.ColorDialog()
        Me.tlpMain.SuspendLayout()
        Me.tlpButtons.SuspendLayout()
        Me.spScenarios.SuspendLayout()
        Me.tlpScenarios.SuspendLayout()
        Me.spTriggerDevices.SuspendLayout()
        Me.tlpTriggerDevice.SuspendLayout()
        Me.panelTrigerDevices.SuspendLayout()
        Me.spTriggerUsers.SuspendLayout()
        Me.tlpTriggerUsers.SuspendLayout()
        Me.spTriggerOperators.SuspendLayout()
        Me.tlpTriggerOperators.SuspendLayout()
        Me.spActions.SuspendLayout()
        Me.tlpActions.SuspendLayout()
        Me.tabActions.SuspendLayout()
        Me.tabOutputs.SuspendLayout()
        Me.tlpOutputs.SuspendLayout()
        Me.tabDoors.SuspendLayout()
        Me.tlpDoors.SuspendLayout()
        Me.tabSendMail.SuspendLayout()
        Me.tlpMail.SuspendLayout()
        Me.tabRunExe.SuspendLayout()
        Me.tlpRunExe.SuspendLayout()
        Me.tabPlaySound.SuspendLayout()
        Me.tlpSound.SuspendLayout()
        Me.flpPlayCounts.SuspendLayout()
        Me.tabSendMessageToOperators.SuspendLayout()
        Me.tlpOperatorMessage.SuspendLayout()
        Me.flpMessageText.SuspendLayout()
        Me.flpMessageBox.SuspendLayout()
        Me.spTriggerEvent.SuspendLayout()
        Me.tlpTriggerEvent.SuspendLayout()
        Me.spEnableScenario.SuspendLayout()
        Me.tlpEnableScenario.SuspendLayout()
        Me.spScenarioName.SuspendLayout()
        Me.tlpScenarioName.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpenAsNew
        '
        Me.btnOpenAsNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenAsNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOpenAsNew.Enabled = False
        Me.btnOpenAsNew.Location = New System.Drawing.Point(40, 3)
        Me.btnOpenAsNew.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.btnOpenAsNew.Name = "btnOpenAsNew"
        Me.btnOpenAsNew.Size = New System.Drawing.Size(176, 30)
        Me.btnOpenAsNew.TabIndex = 33
        Me.btnOpenAsNew.Text = "btnOpenAsNew"
        Me.btnOpenAsNew.UseVisualStyleBackColor = False
        '
        'tlpMain
        '
        Me.tlpMain.BackColor = System.Drawing.SystemColors.Control
        Me.tlpMain.ColumnCount = 4
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpMain.Controls.Add(Me.tlpButtons, 0, 4)
        Me.tlpMain.Controls.Add(Me.spScenarios, 0, 0)
        Me.tlpMain.Controls.Add(Me.spTriggerDevices, 1, 2)
        Me.tlpMain.Controls.Add(Me.spTriggerUsers, 2, 2)
        Me.tlpMain.Controls.Add(Me.spTriggerOperators, 3, 2)
        Me.tlpMain.Controls.Add(Me.spActions, 1, 3)
        Me.tlpMain.Controls.Add(Me.spTriggerEvent, 1, 1)
        Me.tlpMain.Controls.Add(Me.spEnableScenario, 3, 0)
        Me.tlpMain.Controls.Add(Me.spScenarioName, 1, 0)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 5
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpMain.Size = New System.Drawing.Size(940, 577)
        Me.tlpMain.TabIndex = 38
        '
        'tlpButtons
        '
        Me.tlpButtons.BackColor = System.Drawing.SystemColors.Control
        Me.tlpButtons.ColumnCount = 6
        Me.tlpMain.SetColumnSpan(Me.tlpButtons, 4)
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpButtons.Controls.Add(Me.btnNew, 2, 0)
        Me.tlpButtons.Controls.Add(Me.btnOpenAsNew, 1, 0)
        Me.tlpButtons.Controls.Add(Me.btnCancel, 3, 0)
        Me.tlpButtons.Controls.Add(Me.btnSave, 4, 0)
        Me.tlpButtons.Controls.Add(Me.btnDelete, 5, 0)
        Me.tlpButtons.Controls.Add(Me.btnHelp, 0, 0)
        Me.tlpButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpButtons.Location = New System.Drawing.Point(0, 541)
        Me.tlpButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpButtons.Name = "tlpButtons"
        Me.tlpButtons.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.tlpButtons.RowCount = 1
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpButtons.Size = New System.Drawing.Size(940, 36)
        Me.tlpButtons.TabIndex = 48
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNew.Location = New System.Drawing.Point(219, 3)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(176, 30)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "btnNew"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Enabled = False
        Me.btnCancel.Location = New System.Drawing.Point(398, 3)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(176, 30)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSave.Location = New System.Drawing.Point(577, 3)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(176, 30)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDelete.Location = New System.Drawing.Point(756, 3)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(181, 30)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "btnDelete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 3)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(34, 30)
        Me.btnHelp.TabIndex = 34
        Me.btnHelp.Text = "?"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'spScenarios
        '
        Me.spScenarios.BackColor = System.Drawing.SystemColors.HotTrack
        Me.spScenarios.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.spScenarios.Controls.Add(Me.tlpScenarios)
        Me.spScenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spScenarios.Edge = 11
        Me.spScenarios.ForeColor = System.Drawing.Color.White
        Me.spScenarios.Location = New System.Drawing.Point(3, 3)
        Me.spScenarios.Name = "spScenarios"
        Me.spScenarios.penWidth = 1.0!
        Me.tlpMain.SetRowSpan(Me.spScenarios, 4)
        Me.spScenarios.Size = New System.Drawing.Size(229, 535)
        Me.spScenarios.TabIndex = 60
        '
        'tlpScenarios
        '
        Me.tlpScenarios.ColumnCount = 1
        Me.tlpScenarios.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpScenarios.Controls.Add(Me.lblScenarios, 0, 0)
        Me.tlpScenarios.Controls.Add(Me.listScenarios, 0, 1)
        Me.tlpScenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpScenarios.Location = New System.Drawing.Point(0, 0)
        Me.tlpScenarios.Name = "tlpScenarios"
        Me.tlpScenarios.RowCount = 2
        Me.tlpScenarios.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpScenarios.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpScenarios.Size = New System.Drawing.Size(229, 535)
        Me.tlpScenarios.TabIndex = 0
        '
        'lblScenarios
        '
        Me.lblScenarios.AutoSize = True
        Me.lblScenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScenarios.Location = New System.Drawing.Point(15, 0)
        Me.lblScenarios.Margin = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.lblScenarios.MinimumSize = New System.Drawing.Size(0, 25)
        Me.lblScenarios.Name = "lblScenarios"
        Me.lblScenarios.Size = New System.Drawing.Size(199, 25)
        Me.lblScenarios.TabIndex = 0
        Me.lblScenarios.Text = "lblScenarios"
        Me.lblScenarios.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'listScenarios
        '
        Me.listScenarios.BackColor = System.Drawing.SystemColors.Window
        Me.listScenarios.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.listScenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listScenarios.FormattingEnabled = True
        Me.listScenarios.ItemHeight = 16
        Me.listScenarios.Location = New System.Drawing.Point(3, 25)
        Me.listScenarios.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.listScenarios.Name = "listScenarios"
        Me.listScenarios.Size = New System.Drawing.Size(223, 504)
        Me.listScenarios.TabIndex = 42
        '
        'spTriggerDevices
        '
        Me.spTriggerDevices.BackColor = System.Drawing.SystemColors.HotTrack
        Me.spTriggerDevices.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.spTriggerDevices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spTriggerDevices.Controls.Add(Me.tlpTriggerDevice)
        Me.spTriggerDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spTriggerDevices.Edge = 11
        Me.spTriggerDevices.ForeColor = System.Drawing.Color.White
        Me.spTriggerDevices.Location = New System.Drawing.Point(238, 66)
        Me.spTriggerDevices.Name = "spTriggerDevices"
        Me.spTriggerDevices.penWidth = 1.0!
        Me.spTriggerDevices.Size = New System.Drawing.Size(229, 233)
        Me.spTriggerDevices.TabIndex = 61
        '
        'tlpTriggerDevice
        '
        Me.tlpTriggerDevice.ColumnCount = 2
        Me.tlpTriggerDevice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTriggerDevice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTriggerDevice.Controls.Add(Me.btnClearDevices, 1, 3)
        Me.tlpTriggerDevice.Controls.Add(Me.btnSetAllDevices, 0, 3)
        Me.tlpTriggerDevice.Controls.Add(Me.panelTrigerDevices, 0, 2)
        Me.tlpTriggerDevice.Controls.Add(Me.lblTriggerDevice, 0, 0)
        Me.tlpTriggerDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTriggerDevice.Location = New System.Drawing.Point(0, 0)
        Me.tlpTriggerDevice.Name = "tlpTriggerDevice"
        Me.tlpTriggerDevice.RowCount = 4
        Me.tlpTriggerDevice.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTriggerDevice.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTriggerDevice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTriggerDevice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpTriggerDevice.Size = New System.Drawing.Size(227, 231)
        Me.tlpTriggerDevice.TabIndex = 53
        '
        'btnClearDevices
        '
        Me.btnClearDevices.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearDevices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearDevices.Location = New System.Drawing.Point(116, 204)
        Me.btnClearDevices.Name = "btnClearDevices"
        Me.btnClearDevices.Size = New System.Drawing.Size(108, 24)
        Me.btnClearDevices.TabIndex = 1
        Me.btnClearDevices.Text = "btnClearDevices"
        Me.btnClearDevices.UseVisualStyleBackColor = False
        '
        'btnSetAllDevices
        '
        Me.btnSetAllDevices.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetAllDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetAllDevices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetAllDevices.Location = New System.Drawing.Point(3, 204)
        Me.btnSetAllDevices.Name = "btnSetAllDevices"
        Me.btnSetAllDevices.Size = New System.Drawing.Size(107, 24)
        Me.btnSetAllDevices.TabIndex = 0
        Me.btnSetAllDevices.Text = "btnSetAllDevices"
        Me.btnSetAllDevices.UseVisualStyleBackColor = False
        '
        'panelTrigerDevices
        '
        Me.panelTrigerDevices.BackColor = System.Drawing.SystemColors.Window
        Me.panelTrigerDevices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpTriggerDevice.SetColumnSpan(Me.panelTrigerDevices, 2)
        Me.panelTrigerDevices.Controls.Add(Me.clbOutputs)
        Me.panelTrigerDevices.Controls.Add(Me.clbPortals)
        Me.panelTrigerDevices.Controls.Add(Me.clbControlers)
        Me.panelTrigerDevices.Controls.Add(Me.clbDoors)
        Me.panelTrigerDevices.Controls.Add(Me.clbReaders)
        Me.panelTrigerDevices.Controls.Add(Me.clbInputs)
        Me.panelTrigerDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTrigerDevices.Location = New System.Drawing.Point(3, 18)
        Me.panelTrigerDevices.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.panelTrigerDevices.Name = "panelTrigerDevices"
        Me.panelTrigerDevices.Padding = New System.Windows.Forms.Padding(3)
        Me.panelTrigerDevices.Size = New System.Drawing.Size(221, 183)
        Me.panelTrigerDevices.TabIndex = 34
        '
        'clbOutputs
        '
        Me.clbOutputs.BackColor = System.Drawing.SystemColors.Window
        Me.clbOutputs.CheckOnClick = True
        Me.clbOutputs.FormattingEnabled = True
        Me.clbOutputs.Location = New System.Drawing.Point(8, 119)
        Me.clbOutputs.Margin = New System.Windows.Forms.Padding(0)
        Me.clbOutputs.Name = "clbOutputs"
        Me.clbOutputs.Size = New System.Drawing.Size(186, 21)
        Me.clbOutputs.Sorted = True
        Me.clbOutputs.TabIndex = 13
        Me.clbOutputs.Tag = "64"
        Me.clbOutputs.Visible = False
        '
        'clbPortals
        '
        Me.clbPortals.BackColor = System.Drawing.SystemColors.Window
        Me.clbPortals.CheckOnClick = True
        Me.clbPortals.FormattingEnabled = True
        Me.clbPortals.Location = New System.Drawing.Point(8, 96)
        Me.clbPortals.Name = "clbPortals"
        Me.clbPortals.Size = New System.Drawing.Size(186, 21)
        Me.clbPortals.Sorted = True
        Me.clbPortals.TabIndex = 14
        Me.clbPortals.Tag = "2"
        Me.clbPortals.Visible = False
        '
        'clbControlers
        '
        Me.clbControlers.BackColor = System.Drawing.SystemColors.Window
        Me.clbControlers.CheckOnClick = True
        Me.clbControlers.FormattingEnabled = True
        Me.clbControlers.Location = New System.Drawing.Point(8, 73)
        Me.clbControlers.Name = "clbControlers"
        Me.clbControlers.Size = New System.Drawing.Size(186, 21)
        Me.clbControlers.Sorted = True
        Me.clbControlers.TabIndex = 9
        Me.clbControlers.Tag = "4"
        Me.clbControlers.Visible = False
        '
        'clbDoors
        '
        Me.clbDoors.BackColor = System.Drawing.SystemColors.Window
        Me.clbDoors.CheckOnClick = True
        Me.clbDoors.FormattingEnabled = True
        Me.clbDoors.Location = New System.Drawing.Point(8, 50)
        Me.clbDoors.Name = "clbDoors"
        Me.clbDoors.Size = New System.Drawing.Size(186, 21)
        Me.clbDoors.Sorted = True
        Me.clbDoors.TabIndex = 11
        Me.clbDoors.Tag = "8"
        Me.clbDoors.Visible = False
        '
        'clbReaders
        '
        Me.clbReaders.BackColor = System.Drawing.SystemColors.Window
        Me.clbReaders.CheckOnClick = True
        Me.clbReaders.FormattingEnabled = True
        Me.clbReaders.Location = New System.Drawing.Point(8, 27)
        Me.clbReaders.Name = "clbReaders"
        Me.clbReaders.Size = New System.Drawing.Size(186, 21)
        Me.clbReaders.Sorted = True
        Me.clbReaders.TabIndex = 10
        Me.clbReaders.Tag = "16"
        Me.clbReaders.Visible = False
        '
        'clbInputs
        '
        Me.clbInputs.BackColor = System.Drawing.SystemColors.Window
        Me.clbInputs.CheckOnClick = True
        Me.clbInputs.FormattingEnabled = True
        Me.clbInputs.Location = New System.Drawing.Point(8, 4)
        Me.clbInputs.Name = "clbInputs"
        Me.clbInputs.Size = New System.Drawing.Size(186, 21)
        Me.clbInputs.Sorted = True
        Me.clbInputs.TabIndex = 12
        Me.clbInputs.Tag = "32"
        Me.clbInputs.Visible = False
        '
        'lblTriggerDevice
        '
        Me.lblTriggerDevice.AutoSize = True
        Me.tlpTriggerDevice.SetColumnSpan(Me.lblTriggerDevice, 2)
        Me.lblTriggerDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTriggerDevice.Location = New System.Drawing.Point(3, 0)
        Me.lblTriggerDevice.Name = "lblTriggerDevice"
        Me.lblTriggerDevice.Size = New System.Drawing.Size(221, 16)
        Me.lblTriggerDevice.TabIndex = 48
        Me.lblTriggerDevice.Text = "lblTriggerDevice"
        Me.lblTriggerDevice.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'spTriggerUsers
        '
        Me.spTriggerUsers.BackColor = System.Drawing.SystemColors.HotTrack
        Me.spTriggerUsers.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.spTriggerUsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spTriggerUsers.Controls.Add(Me.tlpTriggerUsers)
        Me.spTriggerUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spTriggerUsers.Edge = 11
        Me.spTriggerUsers.ForeColor = System.Drawing.Color.White
        Me.spTriggerUsers.Location = New System.Drawing.Point(473, 66)
        Me.spTriggerUsers.Name = "spTriggerUsers"
        Me.spTriggerUsers.penWidth = 1.0!
        Me.spTriggerUsers.Size = New System.Drawing.Size(229, 233)
        Me.spTriggerUsers.TabIndex = 62
        '
        'tlpTriggerUsers
        '
        Me.tlpTriggerUsers.ColumnCount = 2
        Me.tlpTriggerUsers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTriggerUsers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTriggerUsers.Controls.Add(Me.clbUsers, 0, 2)
        Me.tlpTriggerUsers.Controls.Add(Me.btnClearUsers, 1, 3)
        Me.tlpTriggerUsers.Controls.Add(Me.btnSetAllUsers, 0, 3)
        Me.tlpTriggerUsers.Controls.Add(Me.lblTriggerUsers, 0, 0)
        Me.tlpTriggerUsers.Controls.Add(Me.checkAllUsersTrigger, 0, 1)
        Me.tlpTriggerUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTriggerUsers.Location = New System.Drawing.Point(0, 0)
        Me.tlpTriggerUsers.Name = "tlpTriggerUsers"
        Me.tlpTriggerUsers.RowCount = 4
        Me.tlpTriggerUsers.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTriggerUsers.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTriggerUsers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTriggerUsers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpTriggerUsers.Size = New System.Drawing.Size(227, 231)
        Me.tlpTriggerUsers.TabIndex = 54
        '
        'clbUsers
        '
        Me.clbUsers.BackColor = System.Drawing.SystemColors.Window
        Me.clbUsers.CheckOnClick = True
        Me.tlpTriggerUsers.SetColumnSpan(Me.clbUsers, 2)
        Me.clbUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbUsers.FormattingEnabled = True
        Me.clbUsers.Location = New System.Drawing.Point(3, 44)
        Me.clbUsers.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.clbUsers.Name = "clbUsers"
        Me.clbUsers.Size = New System.Drawing.Size(221, 157)
        Me.clbUsers.Sorted = True
        Me.clbUsers.TabIndex = 15
        Me.clbUsers.Tag = "128"
        '
        'btnClearUsers
        '
        Me.btnClearUsers.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearUsers.Location = New System.Drawing.Point(116, 204)
        Me.btnClearUsers.Name = "btnClearUsers"
        Me.btnClearUsers.Size = New System.Drawing.Size(108, 24)
        Me.btnClearUsers.TabIndex = 1
        Me.btnClearUsers.Text = "btnClearUsers"
        Me.btnClearUsers.UseVisualStyleBackColor = False
        '
        'btnSetAllUsers
        '
        Me.btnSetAllUsers.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetAllUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetAllUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetAllUsers.Location = New System.Drawing.Point(3, 204)
        Me.btnSetAllUsers.Name = "btnSetAllUsers"
        Me.btnSetAllUsers.Size = New System.Drawing.Size(107, 24)
        Me.btnSetAllUsers.TabIndex = 0
        Me.btnSetAllUsers.Text = "btnSetAllUsers"
        Me.btnSetAllUsers.UseVisualStyleBackColor = False
        '
        'lblTriggerUsers
        '
        Me.lblTriggerUsers.AutoSize = True
        Me.tlpTriggerUsers.SetColumnSpan(Me.lblTriggerUsers, 2)
        Me.lblTriggerUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTriggerUsers.Location = New System.Drawing.Point(3, 0)
        Me.lblTriggerUsers.Name = "lblTriggerUsers"
        Me.lblTriggerUsers.Size = New System.Drawing.Size(221, 16)
        Me.lblTriggerUsers.TabIndex = 47
        Me.lblTriggerUsers.Text = "lblTriggerUsers"
        Me.lblTriggerUsers.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'checkAllUsersTrigger
        '
        Me.checkAllUsersTrigger.AutoSize = True
        Me.tlpTriggerUsers.SetColumnSpan(Me.checkAllUsersTrigger, 2)
        Me.checkAllUsersTrigger.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkAllUsersTrigger.Location = New System.Drawing.Point(3, 19)
        Me.checkAllUsersTrigger.Name = "checkAllUsersTrigger"
        Me.checkAllUsersTrigger.Size = New System.Drawing.Size(221, 20)
        Me.checkAllUsersTrigger.TabIndex = 48
        Me.checkAllUsersTrigger.Text = "checkAllUsersTrigger"
        Me.checkAllUsersTrigger.UseVisualStyleBackColor = True
        '
        'spTriggerOperators
        '
        Me.spTriggerOperators.BackColor = System.Drawing.SystemColors.HotTrack
        Me.spTriggerOperators.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.spTriggerOperators.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spTriggerOperators.Controls.Add(Me.tlpTriggerOperators)
        Me.spTriggerOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spTriggerOperators.Edge = 11
        Me.spTriggerOperators.ForeColor = System.Drawing.Color.White
        Me.spTriggerOperators.Location = New System.Drawing.Point(708, 66)
        Me.spTriggerOperators.Name = "spTriggerOperators"
        Me.spTriggerOperators.penWidth = 1.0!
        Me.spTriggerOperators.Size = New System.Drawing.Size(229, 233)
        Me.spTriggerOperators.TabIndex = 63
        '
        'tlpTriggerOperators
        '
        Me.tlpTriggerOperators.ColumnCount = 2
        Me.tlpTriggerOperators.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTriggerOperators.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTriggerOperators.Controls.Add(Me.clbOperatorsAllowed, 0, 2)
        Me.tlpTriggerOperators.Controls.Add(Me.lblOperatorsAllowed, 0, 0)
        Me.tlpTriggerOperators.Controls.Add(Me.btnSetAllTrigerOperators, 0, 3)
        Me.tlpTriggerOperators.Controls.Add(Me.btnClearAllTrigerOperators, 1, 3)
        Me.tlpTriggerOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTriggerOperators.Location = New System.Drawing.Point(0, 0)
        Me.tlpTriggerOperators.Name = "tlpTriggerOperators"
        Me.tlpTriggerOperators.RowCount = 4
        Me.tlpTriggerOperators.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTriggerOperators.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpTriggerOperators.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTriggerOperators.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpTriggerOperators.Size = New System.Drawing.Size(227, 231)
        Me.tlpTriggerOperators.TabIndex = 55
        '
        'clbOperatorsAllowed
        '
        Me.clbOperatorsAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.clbOperatorsAllowed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbOperatorsAllowed.CheckOnClick = True
        Me.tlpTriggerOperators.SetColumnSpan(Me.clbOperatorsAllowed, 2)
        Me.clbOperatorsAllowed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbOperatorsAllowed.FormattingEnabled = True
        Me.clbOperatorsAllowed.Location = New System.Drawing.Point(3, 16)
        Me.clbOperatorsAllowed.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.clbOperatorsAllowed.Name = "clbOperatorsAllowed"
        Me.clbOperatorsAllowed.Size = New System.Drawing.Size(221, 180)
        Me.clbOperatorsAllowed.TabIndex = 51
        '
        'lblOperatorsAllowed
        '
        Me.lblOperatorsAllowed.AutoSize = True
        Me.tlpTriggerOperators.SetColumnSpan(Me.lblOperatorsAllowed, 2)
        Me.lblOperatorsAllowed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOperatorsAllowed.Location = New System.Drawing.Point(3, 0)
        Me.lblOperatorsAllowed.Name = "lblOperatorsAllowed"
        Me.lblOperatorsAllowed.Size = New System.Drawing.Size(221, 16)
        Me.lblOperatorsAllowed.TabIndex = 54
        Me.lblOperatorsAllowed.Text = "lblOperatorsAllowed"
        Me.lblOperatorsAllowed.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSetAllTrigerOperators
        '
        Me.btnSetAllTrigerOperators.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetAllTrigerOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetAllTrigerOperators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetAllTrigerOperators.Location = New System.Drawing.Point(3, 204)
        Me.btnSetAllTrigerOperators.Name = "btnSetAllTrigerOperators"
        Me.btnSetAllTrigerOperators.Size = New System.Drawing.Size(107, 24)
        Me.btnSetAllTrigerOperators.TabIndex = 55
        Me.btnSetAllTrigerOperators.Text = "btnSetAllTrigerOperators"
        Me.btnSetAllTrigerOperators.UseVisualStyleBackColor = False
        '
        'btnClearAllTrigerOperators
        '
        Me.btnClearAllTrigerOperators.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearAllTrigerOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearAllTrigerOperators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearAllTrigerOperators.Location = New System.Drawing.Point(116, 204)
        Me.btnClearAllTrigerOperators.Name = "btnClearAllTrigerOperators"
        Me.btnClearAllTrigerOperators.Size = New System.Drawing.Size(108, 24)
        Me.btnClearAllTrigerOperators.TabIndex = 56
        Me.btnClearAllTrigerOperators.Text = "btnClearAllTrigerOperators"
        Me.btnClearAllTrigerOperators.UseVisualStyleBackColor = False
        '
        'spActions
        '
        Me.spActions.BackColor = System.Drawing.SystemColors.HotTrack
        Me.spActions.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.spActions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpMain.SetColumnSpan(Me.spActions, 3)
        Me.spActions.Controls.Add(Me.tlpActions)
        Me.spActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spActions.Edge = 11
        Me.spActions.ForeColor = System.Drawing.Color.White
        Me.spActions.Location = New System.Drawing.Point(238, 305)
        Me.spActions.Name = "spActions"
        Me.spActions.penWidth = 1.0!
        Me.spActions.Size = New System.Drawing.Size(699, 233)
        Me.spActions.TabIndex = 66
        '
        'tlpActions
        '
        Me.tlpActions.ColumnCount = 1
        Me.tlpActions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpActions.Controls.Add(Me.tabActions, 0, 1)
        Me.tlpActions.Controls.Add(Me.lblActions, 0, 0)
        Me.tlpActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpActions.Location = New System.Drawing.Point(0, 0)
        Me.tlpActions.Name = "tlpActions"
        Me.tlpActions.RowCount = 2
        Me.tlpActions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpActions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpActions.Size = New System.Drawing.Size(697, 231)
        Me.tlpActions.TabIndex = 56
        '
        'tabActions
        '
        Me.tabActions.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabActions.Controls.Add(Me.tabOutputs)
        Me.tabActions.Controls.Add(Me.tabDoors)
        Me.tabActions.Controls.Add(Me.tabSendMail)
        Me.tabActions.Controls.Add(Me.tabRunExe)
        Me.tabActions.Controls.Add(Me.tabPlaySound)
        Me.tabActions.Controls.Add(Me.tabSendMessageToOperators)
        Me.tabActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabActions.Location = New System.Drawing.Point(2, 20)
        Me.tabActions.Margin = New System.Windows.Forms.Padding(2, 0, 3, 5)
        Me.tabActions.Name = "tabActions"
        Me.tabActions.SelectedIndex = 0
        Me.tabActions.Size = New System.Drawing.Size(692, 206)
        Me.tabActions.TabIndex = 36
        '
        'tabOutputs
        '
        Me.tabOutputs.Controls.Add(Me.tlpOutputs)
        Me.tabOutputs.Location = New System.Drawing.Point(4, 28)
        Me.tabOutputs.Name = "tabOutputs"
        Me.tabOutputs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOutputs.Size = New System.Drawing.Size(684, 174)
        Me.tabOutputs.TabIndex = 0
        Me.tabOutputs.Text = "tabOutputs"
        Me.tabOutputs.UseVisualStyleBackColor = True
        '
        'tlpOutputs
        '
        Me.tlpOutputs.ColumnCount = 2
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpOutputs.Controls.Add(Me.clbOutputsDoAction, 0, 1)
        Me.tlpOutputs.Controls.Add(Me.lblSelectOutputs, 0, 0)
        Me.tlpOutputs.Controls.Add(Me.btnClearOutputs, 0, 6)
        Me.tlpOutputs.Controls.Add(Me.lblSelectOutputAction, 1, 0)
        Me.tlpOutputs.Controls.Add(Me.btnTestOutputs, 1, 6)
        Me.tlpOutputs.Controls.Add(Me.rbOutputActionNothing, 1, 1)
        Me.tlpOutputs.Controls.Add(Me.rbOutputActivateToggle, 1, 2)
        Me.tlpOutputs.Controls.Add(Me.rbOutputOFF, 1, 3)
        Me.tlpOutputs.Controls.Add(Me.rbOutputON, 1, 4)
        Me.tlpOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOutputs.Location = New System.Drawing.Point(3, 3)
        Me.tlpOutputs.Name = "tlpOutputs"
        Me.tlpOutputs.RowCount = 7
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpOutputs.Size = New System.Drawing.Size(678, 168)
        Me.tlpOutputs.TabIndex = 20
        '
        'clbOutputsDoAction
        '
        Me.clbOutputsDoAction.CheckOnClick = True
        Me.clbOutputsDoAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbOutputsDoAction.FormattingEnabled = True
        Me.clbOutputsDoAction.Location = New System.Drawing.Point(3, 23)
        Me.clbOutputsDoAction.Name = "clbOutputsDoAction"
        Me.tlpOutputs.SetRowSpan(Me.clbOutputsDoAction, 5)
        Me.clbOutputsDoAction.Size = New System.Drawing.Size(398, 112)
        Me.clbOutputsDoAction.Sorted = True
        Me.clbOutputsDoAction.TabIndex = 16
        Me.clbOutputsDoAction.Tag = "64"
        '
        'lblSelectOutputs
        '
        Me.lblSelectOutputs.AutoSize = True
        Me.lblSelectOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelectOutputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectOutputs.Location = New System.Drawing.Point(3, 0)
        Me.lblSelectOutputs.Name = "lblSelectOutputs"
        Me.lblSelectOutputs.Size = New System.Drawing.Size(398, 20)
        Me.lblSelectOutputs.TabIndex = 17
        Me.lblSelectOutputs.Text = "lblSelectOutputs"
        '
        'btnClearOutputs
        '
        Me.btnClearOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearOutputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearOutputs.Location = New System.Drawing.Point(3, 141)
        Me.btnClearOutputs.Name = "btnClearOutputs"
        Me.btnClearOutputs.Size = New System.Drawing.Size(398, 24)
        Me.btnClearOutputs.TabIndex = 18
        Me.btnClearOutputs.Text = "btnClearOutputs"
        Me.btnClearOutputs.UseVisualStyleBackColor = True
        '
        'lblSelectOutputAction
        '
        Me.lblSelectOutputAction.AutoSize = True
        Me.lblSelectOutputAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelectOutputAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectOutputAction.Location = New System.Drawing.Point(404, 0)
        Me.lblSelectOutputAction.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSelectOutputAction.Name = "lblSelectOutputAction"
        Me.lblSelectOutputAction.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lblSelectOutputAction.Size = New System.Drawing.Size(274, 20)
        Me.lblSelectOutputAction.TabIndex = 19
        Me.lblSelectOutputAction.Text = "lblSelectOutputAction"
        '
        'btnTestOutputs
        '
        Me.btnTestOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTestOutputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestOutputs.Location = New System.Drawing.Point(407, 141)
        Me.btnTestOutputs.Name = "btnTestOutputs"
        Me.btnTestOutputs.Size = New System.Drawing.Size(268, 24)
        Me.btnTestOutputs.TabIndex = 21
        Me.btnTestOutputs.Text = "btnTestOutputs"
        Me.btnTestOutputs.UseVisualStyleBackColor = True
        Me.btnTestOutputs.Visible = False
        '
        'rbOutputActionNothing
        '
        Me.rbOutputActionNothing.AutoSize = True
        Me.rbOutputActionNothing.Checked = True
        Me.rbOutputActionNothing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbOutputActionNothing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbOutputActionNothing.Location = New System.Drawing.Point(404, 20)
        Me.rbOutputActionNothing.Margin = New System.Windows.Forms.Padding(0)
        Me.rbOutputActionNothing.Name = "rbOutputActionNothing"
        Me.rbOutputActionNothing.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.rbOutputActionNothing.Size = New System.Drawing.Size(274, 20)
        Me.rbOutputActionNothing.TabIndex = 17
        Me.rbOutputActionNothing.TabStop = True
        Me.rbOutputActionNothing.Text = "rbOutputActionNothing"
        Me.rbOutputActionNothing.UseVisualStyleBackColor = True
        '
        'rbOutputActivateToggle
        '
        Me.rbOutputActivateToggle.AutoSize = True
        Me.rbOutputActivateToggle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbOutputActivateToggle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbOutputActivateToggle.Location = New System.Drawing.Point(404, 40)
        Me.rbOutputActivateToggle.Margin = New System.Windows.Forms.Padding(0)
        Me.rbOutputActivateToggle.Name = "rbOutputActivateToggle"
        Me.rbOutputActivateToggle.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.rbOutputActivateToggle.Size = New System.Drawing.Size(274, 20)
        Me.rbOutputActivateToggle.TabIndex = 18
        Me.rbOutputActivateToggle.Text = "rbOutputActivateToggle"
        Me.rbOutputActivateToggle.UseVisualStyleBackColor = True
        '
        'rbOutputOFF
        '
        Me.rbOutputOFF.AutoSize = True
        Me.rbOutputOFF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbOutputOFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbOutputOFF.Location = New System.Drawing.Point(404, 60)
        Me.rbOutputOFF.Margin = New System.Windows.Forms.Padding(0)
        Me.rbOutputOFF.Name = "rbOutputOFF"
        Me.rbOutputOFF.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.rbOutputOFF.Size = New System.Drawing.Size(274, 20)
        Me.rbOutputOFF.TabIndex = 19
        Me.rbOutputOFF.Text = "rbOutputOFF"
        Me.rbOutputOFF.UseVisualStyleBackColor = True
        '
        'rbOutputON
        '
        Me.rbOutputON.AutoSize = True
        Me.rbOutputON.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbOutputON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbOutputON.Location = New System.Drawing.Point(404, 80)
        Me.rbOutputON.Margin = New System.Windows.Forms.Padding(0)
        Me.rbOutputON.Name = "rbOutputON"
        Me.rbOutputON.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.rbOutputON.Size = New System.Drawing.Size(274, 20)
        Me.rbOutputON.TabIndex = 22
        Me.rbOutputON.TabStop = True
        Me.rbOutputON.Text = "rbOutputON"
        Me.rbOutputON.UseVisualStyleBackColor = True
        '
        'tabDoors
        '
        Me.tabDoors.Controls.Add(Me.tlpDoors)
        Me.tabDoors.Location = New System.Drawing.Point(4, 28)
        Me.tabDoors.Name = "tabDoors"
        Me.tabDoors.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDoors.Size = New System.Drawing.Size(684, 174)
        Me.tabDoors.TabIndex = 1
        Me.tabDoors.Text = "tabDoors"
        Me.tabDoors.UseVisualStyleBackColor = True
        '
        'tlpDoors
        '
        Me.tlpDoors.ColumnCount = 3
        Me.tlpDoors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDoors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDoors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDoors.Controls.Add(Me.clbDoorsDoAction, 0, 1)
        Me.tlpDoors.Controls.Add(Me.rbDoorActionEnable, 2, 4)
        Me.tlpDoors.Controls.Add(Me.rbDoorActionNothing, 2, 1)
        Me.tlpDoors.Controls.Add(Me.rbDoorActionDisable, 2, 3)
        Me.tlpDoors.Controls.Add(Me.rbDoorActionRelease, 2, 2)
        Me.tlpDoors.Controls.Add(Me.btnTestDoors, 2, 6)
        Me.tlpDoors.Controls.Add(Me.lblSelectDoors, 0, 0)
        Me.tlpDoors.Controls.Add(Me.lblSelectDoorsAction, 2, 0)
        Me.tlpDoors.Controls.Add(Me.btnClearDoors, 1, 6)
        Me.tlpDoors.Controls.Add(Me.btnSetAllDoors, 0, 6)
        Me.tlpDoors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDoors.Location = New System.Drawing.Point(3, 3)
        Me.tlpDoors.Name = "tlpDoors"
        Me.tlpDoors.RowCount = 7
        Me.tlpDoors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDoors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDoors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDoors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDoors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDoors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDoors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpDoors.Size = New System.Drawing.Size(678, 168)
        Me.tlpDoors.TabIndex = 24
        '
        'clbDoorsDoAction
        '
        Me.clbDoorsDoAction.CheckOnClick = True
        Me.tlpDoors.SetColumnSpan(Me.clbDoorsDoAction, 2)
        Me.clbDoorsDoAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbDoorsDoAction.FormattingEnabled = True
        Me.clbDoorsDoAction.Location = New System.Drawing.Point(3, 23)
        Me.clbDoorsDoAction.Name = "clbDoorsDoAction"
        Me.tlpDoors.SetRowSpan(Me.clbDoorsDoAction, 5)
        Me.clbDoorsDoAction.Size = New System.Drawing.Size(502, 112)
        Me.clbDoorsDoAction.Sorted = True
        Me.clbDoorsDoAction.TabIndex = 17
        Me.clbDoorsDoAction.Tag = "64"
        '
        'rbDoorActionEnable
        '
        Me.rbDoorActionEnable.AutoSize = True
        Me.rbDoorActionEnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbDoorActionEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDoorActionEnable.Location = New System.Drawing.Point(511, 101)
        Me.rbDoorActionEnable.Name = "rbDoorActionEnable"
        Me.rbDoorActionEnable.Size = New System.Drawing.Size(164, 20)
        Me.rbDoorActionEnable.TabIndex = 23
        Me.rbDoorActionEnable.Text = "rbDoorActionEnable"
        Me.rbDoorActionEnable.UseVisualStyleBackColor = True
        '
        'rbDoorActionNothing
        '
        Me.rbDoorActionNothing.AutoSize = True
        Me.rbDoorActionNothing.Checked = True
        Me.rbDoorActionNothing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbDoorActionNothing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDoorActionNothing.Location = New System.Drawing.Point(511, 23)
        Me.rbDoorActionNothing.Name = "rbDoorActionNothing"
        Me.rbDoorActionNothing.Size = New System.Drawing.Size(164, 20)
        Me.rbDoorActionNothing.TabIndex = 20
        Me.rbDoorActionNothing.TabStop = True
        Me.rbDoorActionNothing.Text = "rbDoorActionNothing"
        Me.rbDoorActionNothing.UseVisualStyleBackColor = True
        '
        'rbDoorActionDisable
        '
        Me.rbDoorActionDisable.AutoSize = True
        Me.rbDoorActionDisable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbDoorActionDisable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDoorActionDisable.Location = New System.Drawing.Point(511, 75)
        Me.rbDoorActionDisable.Name = "rbDoorActionDisable"
        Me.rbDoorActionDisable.Size = New System.Drawing.Size(164, 20)
        Me.rbDoorActionDisable.TabIndex = 22
        Me.rbDoorActionDisable.Text = "rbDoorActionDisable"
        Me.rbDoorActionDisable.UseVisualStyleBackColor = True
        '
        'rbDoorActionRelease
        '
        Me.rbDoorActionRelease.AutoSize = True
        Me.rbDoorActionRelease.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbDoorActionRelease.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDoorActionRelease.Location = New System.Drawing.Point(511, 49)
        Me.rbDoorActionRelease.Name = "rbDoorActionRelease"
        Me.rbDoorActionRelease.Size = New System.Drawing.Size(164, 20)
        Me.rbDoorActionRelease.TabIndex = 21
        Me.rbDoorActionRelease.Text = "rbDoorActionRelease"
        Me.rbDoorActionRelease.UseVisualStyleBackColor = True
        '
        'btnTestDoors
        '
        Me.btnTestDoors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTestDoors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestDoors.Location = New System.Drawing.Point(511, 141)
        Me.btnTestDoors.Name = "btnTestDoors"
        Me.btnTestDoors.Size = New System.Drawing.Size(164, 24)
        Me.btnTestDoors.TabIndex = 25
        Me.btnTestDoors.Text = "btnTestDoors"
        Me.btnTestDoors.UseVisualStyleBackColor = True
        Me.btnTestDoors.Visible = False
        '
        'lblSelectDoors
        '
        Me.lblSelectDoors.AutoSize = True
        Me.tlpDoors.SetColumnSpan(Me.lblSelectDoors, 2)
        Me.lblSelectDoors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelectDoors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectDoors.Location = New System.Drawing.Point(3, 0)
        Me.lblSelectDoors.Name = "lblSelectDoors"
        Me.lblSelectDoors.Size = New System.Drawing.Size(502, 20)
        Me.lblSelectDoors.TabIndex = 26
        Me.lblSelectDoors.Text = "lblSelectDoors"
        '
        'lblSelectDoorsAction
        '
        Me.lblSelectDoorsAction.AutoSize = True
        Me.lblSelectDoorsAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelectDoorsAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectDoorsAction.Location = New System.Drawing.Point(511, 0)
        Me.lblSelectDoorsAction.Name = "lblSelectDoorsAction"
        Me.lblSelectDoorsAction.Size = New System.Drawing.Size(164, 20)
        Me.lblSelectDoorsAction.TabIndex = 27
        Me.lblSelectDoorsAction.Text = "lblSelectDoorsAction"
        '
        'btnClearDoors
        '
        Me.btnClearDoors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearDoors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearDoors.Location = New System.Drawing.Point(257, 141)
        Me.btnClearDoors.Name = "btnClearDoors"
        Me.btnClearDoors.Size = New System.Drawing.Size(248, 24)
        Me.btnClearDoors.TabIndex = 29
        Me.btnClearDoors.Text = "btnClearDoors"
        Me.btnClearDoors.UseVisualStyleBackColor = True
        '
        'btnSetAllDoors
        '
        Me.btnSetAllDoors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetAllDoors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetAllDoors.Location = New System.Drawing.Point(3, 141)
        Me.btnSetAllDoors.Name = "btnSetAllDoors"
        Me.btnSetAllDoors.Size = New System.Drawing.Size(248, 24)
        Me.btnSetAllDoors.TabIndex = 30
        Me.btnSetAllDoors.Text = "btnSetAllDoors"
        Me.btnSetAllDoors.UseVisualStyleBackColor = True
        '
        'tabSendMail
        '
        Me.tabSendMail.Controls.Add(Me.tlpMail)
        Me.tabSendMail.Location = New System.Drawing.Point(4, 28)
        Me.tabSendMail.Name = "tabSendMail"
        Me.tabSendMail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSendMail.Size = New System.Drawing.Size(684, 174)
        Me.tabSendMail.TabIndex = 2
        Me.tabSendMail.Text = "tabSendMail"
        Me.tabSendMail.UseVisualStyleBackColor = True
        '
        'tlpMail
        '
        Me.tlpMail.ColumnCount = 2
        Me.tlpMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMail.Controls.Add(Me.checkSendMail, 0, 0)
        Me.tlpMail.Controls.Add(Me.btnTestMail, 1, 2)
        Me.tlpMail.Controls.Add(Me.txtMailRecipients, 1, 0)
        Me.tlpMail.Controls.Add(Me.btnMailServerSettings, 0, 2)
        Me.tlpMail.Controls.Add(Me.lblMailHelp, 1, 1)
        Me.tlpMail.Controls.Add(Me.checkSendMailToUser, 0, 1)
        Me.tlpMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMail.Location = New System.Drawing.Point(3, 3)
        Me.tlpMail.Name = "tlpMail"
        Me.tlpMail.RowCount = 3
        Me.tlpMail.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpMail.Size = New System.Drawing.Size(678, 168)
        Me.tlpMail.TabIndex = 36
        '
        'checkSendMail
        '
        Me.checkSendMail.AutoSize = True
        Me.checkSendMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkSendMail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkSendMail.Location = New System.Drawing.Point(3, 3)
        Me.checkSendMail.Name = "checkSendMail"
        Me.checkSendMail.Size = New System.Drawing.Size(166, 22)
        Me.checkSendMail.TabIndex = 19
        Me.checkSendMail.Text = "checkSendMail"
        Me.checkSendMail.UseVisualStyleBackColor = True
        '
        'btnTestMail
        '
        Me.btnTestMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTestMail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestMail.Location = New System.Drawing.Point(175, 141)
        Me.btnTestMail.Name = "btnTestMail"
        Me.btnTestMail.Size = New System.Drawing.Size(500, 24)
        Me.btnTestMail.TabIndex = 34
        Me.btnTestMail.Text = "btnTestMail"
        Me.btnTestMail.UseVisualStyleBackColor = True
        Me.btnTestMail.Visible = False
        '
        'txtMailRecipients
        '
        Me.txtMailRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMailRecipients.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMailRecipients.Location = New System.Drawing.Point(175, 3)
        Me.txtMailRecipients.MaxLength = 255
        Me.txtMailRecipients.Name = "txtMailRecipients"
        Me.txtMailRecipients.Size = New System.Drawing.Size(500, 22)
        Me.txtMailRecipients.TabIndex = 18
        Me.txtMailRecipients.Text = " "
        '
        'btnMailServerSettings
        '
        Me.btnMailServerSettings.AutoSize = True
        Me.btnMailServerSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMailServerSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMailServerSettings.Location = New System.Drawing.Point(3, 141)
        Me.btnMailServerSettings.Name = "btnMailServerSettings"
        Me.btnMailServerSettings.Size = New System.Drawing.Size(166, 24)
        Me.btnMailServerSettings.TabIndex = 35
        Me.btnMailServerSettings.Text = "btnMailServerSettings"
        Me.btnMailServerSettings.UseVisualStyleBackColor = True
        '
        'lblMailHelp
        '
        Me.lblMailHelp.AutoSize = True
        Me.lblMailHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMailHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMailHelp.Location = New System.Drawing.Point(175, 28)
        Me.lblMailHelp.Name = "lblMailHelp"
        Me.lblMailHelp.Size = New System.Drawing.Size(500, 110)
        Me.lblMailHelp.TabIndex = 36
        Me.lblMailHelp.Text = "lblMailHelp"
        '
        'checkSendMailToUser
        '
        Me.checkSendMailToUser.AutoSize = True
        Me.checkSendMailToUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkSendMailToUser.Enabled = False
        Me.checkSendMailToUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkSendMailToUser.Location = New System.Drawing.Point(3, 31)
        Me.checkSendMailToUser.MaximumSize = New System.Drawing.Size(166, 0)
        Me.checkSendMailToUser.Name = "checkSendMailToUser"
        Me.checkSendMailToUser.Size = New System.Drawing.Size(166, 104)
        Me.checkSendMailToUser.TabIndex = 37
        Me.checkSendMailToUser.Text = "checkSendMailToUser "
        Me.checkSendMailToUser.UseVisualStyleBackColor = True
        '
        'tabRunExe
        '
        Me.tabRunExe.Controls.Add(Me.tlpRunExe)
        Me.tabRunExe.Location = New System.Drawing.Point(4, 28)
        Me.tabRunExe.Name = "tabRunExe"
        Me.tabRunExe.Size = New System.Drawing.Size(684, 174)
        Me.tabRunExe.TabIndex = 3
        Me.tabRunExe.Text = "tabRunExe"
        Me.tabRunExe.UseVisualStyleBackColor = True
        '
        'tlpRunExe
        '
        Me.tlpRunExe.ColumnCount = 2
        Me.tlpRunExe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRunExe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRunExe.Controls.Add(Me.checkRunExeFile, 0, 0)
        Me.tlpRunExe.Controls.Add(Me.txtExeArguments, 1, 2)
        Me.tlpRunExe.Controls.Add(Me.btnTestExe, 1, 4)
        Me.tlpRunExe.Controls.Add(Me.txtExeFile, 1, 1)
        Me.tlpRunExe.Controls.Add(Me.btnBrowseExeFile, 0, 1)
        Me.tlpRunExe.Controls.Add(Me.lblExeArguments, 0, 2)
        Me.tlpRunExe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRunExe.Location = New System.Drawing.Point(0, 0)
        Me.tlpRunExe.Name = "tlpRunExe"
        Me.tlpRunExe.RowCount = 5
        Me.tlpRunExe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRunExe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRunExe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRunExe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRunExe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpRunExe.Size = New System.Drawing.Size(684, 174)
        Me.tlpRunExe.TabIndex = 33
        '
        'checkRunExeFile
        '
        Me.checkRunExeFile.AutoSize = True
        Me.tlpRunExe.SetColumnSpan(Me.checkRunExeFile, 2)
        Me.checkRunExeFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkRunExeFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkRunExeFile.Location = New System.Drawing.Point(3, 3)
        Me.checkRunExeFile.Name = "checkRunExeFile"
        Me.checkRunExeFile.Size = New System.Drawing.Size(678, 20)
        Me.checkRunExeFile.TabIndex = 22
        Me.checkRunExeFile.Text = "checkRunExeFile"
        Me.checkRunExeFile.UseVisualStyleBackColor = True
        '
        'txtExeArguments
        '
        Me.txtExeArguments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExeArguments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExeArguments.Location = New System.Drawing.Point(159, 58)
        Me.txtExeArguments.MaxLength = 255
        Me.txtExeArguments.Name = "txtExeArguments"
        Me.txtExeArguments.Size = New System.Drawing.Size(522, 22)
        Me.txtExeArguments.TabIndex = 31
        '
        'btnTestExe
        '
        Me.btnTestExe.BackColor = System.Drawing.SystemColors.Control
        Me.btnTestExe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTestExe.Enabled = False
        Me.btnTestExe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestExe.Location = New System.Drawing.Point(159, 147)
        Me.btnTestExe.Name = "btnTestExe"
        Me.btnTestExe.Size = New System.Drawing.Size(522, 24)
        Me.btnTestExe.TabIndex = 30
        Me.btnTestExe.Text = "btnTestExe"
        Me.btnTestExe.UseVisualStyleBackColor = False
        '
        'txtExeFile
        '
        Me.txtExeFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExeFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExeFile.Location = New System.Drawing.Point(159, 29)
        Me.txtExeFile.MaxLength = 255
        Me.txtExeFile.Name = "txtExeFile"
        Me.txtExeFile.Size = New System.Drawing.Size(522, 22)
        Me.txtExeFile.TabIndex = 23
        '
        'btnBrowseExeFile
        '
        Me.btnBrowseExeFile.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrowseExeFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBrowseExeFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowseExeFile.Location = New System.Drawing.Point(3, 29)
        Me.btnBrowseExeFile.Name = "btnBrowseExeFile"
        Me.btnBrowseExeFile.Size = New System.Drawing.Size(150, 25)
        Me.btnBrowseExeFile.TabIndex = 26
        Me.btnBrowseExeFile.Text = "btnBrowseExeFile"
        Me.btnBrowseExeFile.UseVisualStyleBackColor = False
        '
        'lblExeArguments
        '
        Me.lblExeArguments.AutoSize = True
        Me.lblExeArguments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExeArguments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExeArguments.Location = New System.Drawing.Point(3, 55)
        Me.lblExeArguments.Name = "lblExeArguments"
        Me.lblExeArguments.Size = New System.Drawing.Size(150, 28)
        Me.lblExeArguments.TabIndex = 32
        Me.lblExeArguments.Text = "lblExeArguments"
        Me.lblExeArguments.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabPlaySound
        '
        Me.tabPlaySound.Controls.Add(Me.tlpSound)
        Me.tabPlaySound.Location = New System.Drawing.Point(4, 28)
        Me.tabPlaySound.Margin = New System.Windows.Forms.Padding(3, 3, 3, 4)
        Me.tabPlaySound.Name = "tabPlaySound"
        Me.tabPlaySound.Size = New System.Drawing.Size(684, 174)
        Me.tabPlaySound.TabIndex = 4
        Me.tabPlaySound.Text = "tabPlaySound"
        Me.tabPlaySound.UseVisualStyleBackColor = True
        '
        'tlpSound
        '
        Me.tlpSound.ColumnCount = 3
        Me.tlpSound.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpSound.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpSound.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpSound.Controls.Add(Me.checkPlaySound, 0, 0)
        Me.tlpSound.Controls.Add(Me.lblSoundOperators, 0, 1)
        Me.tlpSound.Controls.Add(Me.checkPlayAtServer, 1, 1)
        Me.tlpSound.Controls.Add(Me.comboSound, 1, 0)
        Me.tlpSound.Controls.Add(Me.btnTestSound, 2, 0)
        Me.tlpSound.Controls.Add(Me.clbSoundOperators, 0, 2)
        Me.tlpSound.Controls.Add(Me.btnTestSoundAction, 2, 3)
        Me.tlpSound.Controls.Add(Me.btnClearOperatorsSound, 1, 3)
        Me.tlpSound.Controls.Add(Me.checkMessageToAllOperators, 0, 3)
        Me.tlpSound.Controls.Add(Me.flpPlayCounts, 1, 2)
        Me.tlpSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSound.Location = New System.Drawing.Point(0, 0)
        Me.tlpSound.Name = "tlpSound"
        Me.tlpSound.RowCount = 4
        Me.tlpSound.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSound.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSound.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSound.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpSound.Size = New System.Drawing.Size(684, 174)
        Me.tlpSound.TabIndex = 37
        '
        'checkPlaySound
        '
        Me.checkPlaySound.AutoSize = True
        Me.checkPlaySound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkPlaySound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkPlaySound.Location = New System.Drawing.Point(3, 3)
        Me.checkPlaySound.Name = "checkPlaySound"
        Me.checkPlaySound.Size = New System.Drawing.Size(267, 24)
        Me.checkPlaySound.TabIndex = 36
        Me.checkPlaySound.Text = "checkPlaySound"
        Me.checkPlaySound.UseVisualStyleBackColor = True
        '
        'lblSoundOperators
        '
        Me.lblSoundOperators.AutoSize = True
        Me.lblSoundOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSoundOperators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoundOperators.Location = New System.Drawing.Point(3, 30)
        Me.lblSoundOperators.Name = "lblSoundOperators"
        Me.lblSoundOperators.Size = New System.Drawing.Size(267, 26)
        Me.lblSoundOperators.TabIndex = 35
        Me.lblSoundOperators.Text = "lblSoundOperators"
        Me.lblSoundOperators.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'checkPlayAtServer
        '
        Me.checkPlayAtServer.AutoSize = True
        Me.checkPlayAtServer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkPlayAtServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkPlayAtServer.Location = New System.Drawing.Point(276, 33)
        Me.checkPlayAtServer.Name = "checkPlayAtServer"
        Me.checkPlayAtServer.Size = New System.Drawing.Size(267, 20)
        Me.checkPlayAtServer.TabIndex = 33
        Me.checkPlayAtServer.Text = "checkPlayAtServer"
        Me.checkPlayAtServer.UseVisualStyleBackColor = True
        '
        'comboSound
        '
        Me.comboSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboSound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comboSound.FormattingEnabled = True
        Me.comboSound.Location = New System.Drawing.Point(276, 3)
        Me.comboSound.Name = "comboSound"
        Me.comboSound.Size = New System.Drawing.Size(267, 24)
        Me.comboSound.TabIndex = 32
        '
        'btnTestSound
        '
        Me.btnTestSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTestSound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestSound.Location = New System.Drawing.Point(549, 3)
        Me.btnTestSound.Name = "btnTestSound"
        Me.btnTestSound.Size = New System.Drawing.Size(132, 24)
        Me.btnTestSound.TabIndex = 31
        Me.btnTestSound.Text = "btnTestSound"
        Me.btnTestSound.UseVisualStyleBackColor = True
        '
        'clbSoundOperators
        '
        Me.clbSoundOperators.CheckOnClick = True
        Me.clbSoundOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbSoundOperators.FormattingEnabled = True
        Me.clbSoundOperators.Location = New System.Drawing.Point(3, 59)
        Me.clbSoundOperators.Name = "clbSoundOperators"
        Me.clbSoundOperators.Size = New System.Drawing.Size(267, 77)
        Me.clbSoundOperators.TabIndex = 37
        '
        'btnTestSoundAction
        '
        Me.btnTestSoundAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTestSoundAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestSoundAction.Location = New System.Drawing.Point(549, 142)
        Me.btnTestSoundAction.Name = "btnTestSoundAction"
        Me.btnTestSoundAction.Size = New System.Drawing.Size(132, 29)
        Me.btnTestSoundAction.TabIndex = 34
        Me.btnTestSoundAction.Text = "btnTestSoundAction"
        Me.btnTestSoundAction.UseVisualStyleBackColor = True
        Me.btnTestSoundAction.Visible = False
        '
        'btnClearOperatorsSound
        '
        Me.btnClearOperatorsSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearOperatorsSound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearOperatorsSound.Location = New System.Drawing.Point(276, 142)
        Me.btnClearOperatorsSound.Name = "btnClearOperatorsSound"
        Me.btnClearOperatorsSound.Size = New System.Drawing.Size(267, 29)
        Me.btnClearOperatorsSound.TabIndex = 42
        Me.btnClearOperatorsSound.Text = "btnClearOperatorsSound"
        Me.btnClearOperatorsSound.UseVisualStyleBackColor = True
        '
        'checkMessageToAllOperators
        '
        Me.checkMessageToAllOperators.Appearance = System.Windows.Forms.Appearance.Button
        Me.checkMessageToAllOperators.AutoSize = True
        Me.checkMessageToAllOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkMessageToAllOperators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkMessageToAllOperators.Location = New System.Drawing.Point(3, 142)
        Me.checkMessageToAllOperators.Name = "checkMessageToAllOperators"
        Me.checkMessageToAllOperators.Size = New System.Drawing.Size(267, 29)
        Me.checkMessageToAllOperators.TabIndex = 43
        Me.checkMessageToAllOperators.Text = "checkMessageToAllOperators"
        Me.checkMessageToAllOperators.UseVisualStyleBackColor = True
        '
        'flpPlayCounts
        '
        Me.flpPlayCounts.AutoSize = True
        Me.flpPlayCounts.Controls.Add(Me.rbSoundOnce)
        Me.flpPlayCounts.Controls.Add(Me.rbSoundContinious)
        Me.flpPlayCounts.Controls.Add(Me.rbSoundStop)
        Me.flpPlayCounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpPlayCounts.Location = New System.Drawing.Point(273, 56)
        Me.flpPlayCounts.Margin = New System.Windows.Forms.Padding(0)
        Me.flpPlayCounts.Name = "flpPlayCounts"
        Me.flpPlayCounts.Size = New System.Drawing.Size(273, 83)
        Me.flpPlayCounts.TabIndex = 40
        '
        'rbSoundOnce
        '
        Me.rbSoundOnce.AutoSize = True
        Me.rbSoundOnce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSoundOnce.Location = New System.Drawing.Point(3, 3)
        Me.rbSoundOnce.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.rbSoundOnce.Name = "rbSoundOnce"
        Me.rbSoundOnce.Size = New System.Drawing.Size(109, 20)
        Me.rbSoundOnce.TabIndex = 0
        Me.rbSoundOnce.TabStop = True
        Me.rbSoundOnce.Text = "rbSoundOnce"
        Me.rbSoundOnce.UseVisualStyleBackColor = True
        '
        'rbSoundContinious
        '
        Me.rbSoundContinious.AutoSize = True
        Me.flpPlayCounts.SetFlowBreak(Me.rbSoundContinious, True)
        Me.rbSoundContinious.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSoundContinious.Location = New System.Drawing.Point(115, 3)
        Me.rbSoundContinious.Name = "rbSoundContinious"
        Me.rbSoundContinious.Size = New System.Drawing.Size(139, 20)
        Me.rbSoundContinious.TabIndex = 38
        Me.rbSoundContinious.Text = "rbSoundContinious"
        Me.rbSoundContinious.UseVisualStyleBackColor = True
        '
        'rbSoundStop
        '
        Me.rbSoundStop.AutoSize = True
        Me.rbSoundStop.Checked = True
        Me.flpPlayCounts.SetFlowBreak(Me.rbSoundStop, True)
        Me.rbSoundStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSoundStop.Location = New System.Drawing.Point(3, 29)
        Me.rbSoundStop.Name = "rbSoundStop"
        Me.rbSoundStop.Size = New System.Drawing.Size(105, 20)
        Me.rbSoundStop.TabIndex = 39
        Me.rbSoundStop.TabStop = True
        Me.rbSoundStop.Text = "rbSoundStop"
        Me.rbSoundStop.UseVisualStyleBackColor = True
        '
        'tabSendMessageToOperators
        '
        Me.tabSendMessageToOperators.Controls.Add(Me.tlpOperatorMessage)
        Me.tabSendMessageToOperators.Location = New System.Drawing.Point(4, 28)
        Me.tabSendMessageToOperators.Name = "tabSendMessageToOperators"
        Me.tabSendMessageToOperators.Size = New System.Drawing.Size(684, 174)
        Me.tabSendMessageToOperators.TabIndex = 5
        Me.tabSendMessageToOperators.Text = "tabSendMessageToOperators"
        Me.tabSendMessageToOperators.UseVisualStyleBackColor = True
        '
        'tlpOperatorMessage
        '
        Me.tlpOperatorMessage.ColumnCount = 3
        Me.tlpOperatorMessage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpOperatorMessage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpOperatorMessage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpOperatorMessage.Controls.Add(Me.checkSendOperatorMessage, 0, 0)
        Me.tlpOperatorMessage.Controls.Add(Me.clbOperatorsForMessage, 0, 1)
        Me.tlpOperatorMessage.Controls.Add(Me.btnTestMessage, 2, 3)
        Me.tlpOperatorMessage.Controls.Add(Me.checkAllUsersMessage, 0, 3)
        Me.tlpOperatorMessage.Controls.Add(Me.btnClearUsersMessage, 1, 3)
        Me.tlpOperatorMessage.Controls.Add(Me.flpMessageText, 2, 1)
        Me.tlpOperatorMessage.Controls.Add(Me.txtMessage, 2, 2)
        Me.tlpOperatorMessage.Controls.Add(Me.flpMessageBox, 2, 0)
        Me.tlpOperatorMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOperatorMessage.Location = New System.Drawing.Point(0, 0)
        Me.tlpOperatorMessage.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.tlpOperatorMessage.Name = "tlpOperatorMessage"
        Me.tlpOperatorMessage.Padding = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.tlpOperatorMessage.RowCount = 4
        Me.tlpOperatorMessage.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpOperatorMessage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpOperatorMessage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOperatorMessage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpOperatorMessage.Size = New System.Drawing.Size(684, 174)
        Me.tlpOperatorMessage.TabIndex = 0
        '
        'checkSendOperatorMessage
        '
        Me.checkSendOperatorMessage.AutoSize = True
        Me.tlpOperatorMessage.SetColumnSpan(Me.checkSendOperatorMessage, 2)
        Me.checkSendOperatorMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkSendOperatorMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkSendOperatorMessage.Location = New System.Drawing.Point(3, 3)
        Me.checkSendOperatorMessage.Name = "checkSendOperatorMessage"
        Me.checkSendOperatorMessage.Size = New System.Drawing.Size(298, 46)
        Me.checkSendOperatorMessage.TabIndex = 0
        Me.checkSendOperatorMessage.Text = "checkSendOperatorMessage"
        Me.checkSendOperatorMessage.UseVisualStyleBackColor = True
        '
        'clbOperatorsForMessage
        '
        Me.clbOperatorsForMessage.CheckOnClick = True
        Me.tlpOperatorMessage.SetColumnSpan(Me.clbOperatorsForMessage, 2)
        Me.clbOperatorsForMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbOperatorsForMessage.FormattingEnabled = True
        Me.clbOperatorsForMessage.Location = New System.Drawing.Point(3, 55)
        Me.clbOperatorsForMessage.Name = "clbOperatorsForMessage"
        Me.tlpOperatorMessage.SetRowSpan(Me.clbOperatorsForMessage, 2)
        Me.clbOperatorsForMessage.Size = New System.Drawing.Size(298, 86)
        Me.clbOperatorsForMessage.TabIndex = 1
        '
        'btnTestMessage
        '
        Me.btnTestMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTestMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTestMessage.Location = New System.Drawing.Point(307, 147)
        Me.btnTestMessage.Name = "btnTestMessage"
        Me.btnTestMessage.Size = New System.Drawing.Size(409, 24)
        Me.btnTestMessage.TabIndex = 2
        Me.btnTestMessage.Text = "btnTestMessage"
        Me.btnTestMessage.UseVisualStyleBackColor = True
        Me.btnTestMessage.Visible = False
        '
        'checkAllUsersMessage
        '
        Me.checkAllUsersMessage.Appearance = System.Windows.Forms.Appearance.Button
        Me.checkAllUsersMessage.AutoSize = True
        Me.checkAllUsersMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkAllUsersMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkAllUsersMessage.Location = New System.Drawing.Point(3, 147)
        Me.checkAllUsersMessage.Name = "checkAllUsersMessage"
        Me.checkAllUsersMessage.Size = New System.Drawing.Size(162, 24)
        Me.checkAllUsersMessage.TabIndex = 3
        Me.checkAllUsersMessage.Text = "checkAllUsersMessage"
        Me.checkAllUsersMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.checkAllUsersMessage.UseVisualStyleBackColor = True
        '
        'btnClearUsersMessage
        '
        Me.btnClearUsersMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearUsersMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearUsersMessage.Location = New System.Drawing.Point(171, 147)
        Me.btnClearUsersMessage.Name = "btnClearUsersMessage"
        Me.btnClearUsersMessage.Size = New System.Drawing.Size(130, 24)
        Me.btnClearUsersMessage.TabIndex = 4
        Me.btnClearUsersMessage.Text = "btnClearUsersMessage"
        Me.btnClearUsersMessage.UseVisualStyleBackColor = True
        '
        'flpMessageText
        '
        Me.flpMessageText.Controls.Add(Me.lblMessageText)
        Me.flpMessageText.Controls.Add(Me.lblTextColor)
        Me.flpMessageText.Controls.Add(Me.lblBackColor)
        Me.flpMessageText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpMessageText.Location = New System.Drawing.Point(304, 52)
        Me.flpMessageText.Margin = New System.Windows.Forms.Padding(0)
        Me.flpMessageText.Name = "flpMessageText"
        Me.flpMessageText.Size = New System.Drawing.Size(415, 25)
        Me.flpMessageText.TabIndex = 5
        '
        'lblMessageText
        '
        Me.lblMessageText.AutoSize = True
        Me.lblMessageText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageText.Location = New System.Drawing.Point(3, 3)
        Me.lblMessageText.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblMessageText.Name = "lblMessageText"
        Me.lblMessageText.Size = New System.Drawing.Size(105, 16)
        Me.lblMessageText.TabIndex = 0
        Me.lblMessageText.Text = "lblMessageText"
        '
        'lblTextColor
        '
        Me.lblTextColor.AutoSize = True
        Me.lblTextColor.BackColor = System.Drawing.Color.LightGray
        Me.lblTextColor.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTextColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTextColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextColor.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblTextColor.Location = New System.Drawing.Point(114, 0)
        Me.lblTextColor.Name = "lblTextColor"
        Me.lblTextColor.Size = New System.Drawing.Size(24, 24)
        Me.lblTextColor.TabIndex = 1
        Me.lblTextColor.Text = "A"
        '
        'lblBackColor
        '
        Me.lblBackColor.AutoSize = True
        Me.lblBackColor.BackColor = System.Drawing.Color.OrangeRed
        Me.lblBackColor.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackColor.ForeColor = System.Drawing.Color.LightGray
        Me.lblBackColor.Location = New System.Drawing.Point(144, 0)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(24, 24)
        Me.lblBackColor.TabIndex = 2
        Me.lblBackColor.Text = "A"
        '
        'txtMessage
        '
        Me.txtMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMessage.Location = New System.Drawing.Point(307, 80)
        Me.txtMessage.Margin = New System.Windows.Forms.Padding(3, 3, 35, 3)
        Me.txtMessage.MaxLength = 255
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(377, 61)
        Me.txtMessage.TabIndex = 6
        '
        'flpMessageBox
        '
        Me.flpMessageBox.AutoSize = True
        Me.flpMessageBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpMessageBox.Controls.Add(Me.checkShowPopupMessage)
        Me.flpMessageBox.Controls.Add(Me.checkMessageAutoClose)
        Me.flpMessageBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpMessageBox.Location = New System.Drawing.Point(304, 0)
        Me.flpMessageBox.Margin = New System.Windows.Forms.Padding(0)
        Me.flpMessageBox.Name = "flpMessageBox"
        Me.flpMessageBox.Size = New System.Drawing.Size(415, 52)
        Me.flpMessageBox.TabIndex = 7
        '
        'checkShowPopupMessage
        '
        Me.checkShowPopupMessage.AutoSize = True
        Me.checkShowPopupMessage.Enabled = False
        Me.flpMessageBox.SetFlowBreak(Me.checkShowPopupMessage, True)
        Me.checkShowPopupMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkShowPopupMessage.Location = New System.Drawing.Point(3, 3)
        Me.checkShowPopupMessage.Name = "checkShowPopupMessage"
        Me.checkShowPopupMessage.Size = New System.Drawing.Size(193, 20)
        Me.checkShowPopupMessage.TabIndex = 0
        Me.checkShowPopupMessage.Text = "checkShowPopupMessage"
        Me.checkShowPopupMessage.UseVisualStyleBackColor = True
        '
        'checkMessageAutoClose
        '
        Me.checkMessageAutoClose.AutoSize = True
        Me.checkMessageAutoClose.Enabled = False
        Me.checkMessageAutoClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkMessageAutoClose.Location = New System.Drawing.Point(3, 29)
        Me.checkMessageAutoClose.Name = "checkMessageAutoClose"
        Me.checkMessageAutoClose.Size = New System.Drawing.Size(182, 20)
        Me.checkMessageAutoClose.TabIndex = 3
        Me.checkMessageAutoClose.Text = "checkMessageAutoClose"
        Me.checkMessageAutoClose.UseVisualStyleBackColor = True
        '
        'lblActions
        '
        Me.lblActions.AutoSize = True
        Me.lblActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblActions.Location = New System.Drawing.Point(3, 0)
        Me.lblActions.Name = "lblActions"
        Me.lblActions.Size = New System.Drawing.Size(691, 20)
        Me.lblActions.TabIndex = 37
        Me.lblActions.Text = "lblActions"
        Me.lblActions.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'spTriggerEvent
        '
        Me.spTriggerEvent.BackColor = System.Drawing.SystemColors.HotTrack
        Me.spTriggerEvent.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.tlpMain.SetColumnSpan(Me.spTriggerEvent, 3)
        Me.spTriggerEvent.Controls.Add(Me.tlpTriggerEvent)
        Me.spTriggerEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spTriggerEvent.Edge = 11
        Me.spTriggerEvent.ForeColor = System.Drawing.Color.White
        Me.spTriggerEvent.Location = New System.Drawing.Point(235, 33)
        Me.spTriggerEvent.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.spTriggerEvent.Name = "spTriggerEvent"
        Me.spTriggerEvent.penWidth = 1.0!
        Me.spTriggerEvent.Size = New System.Drawing.Size(702, 30)
        Me.spTriggerEvent.TabIndex = 68
        '
        'tlpTriggerEvent
        '
        Me.tlpTriggerEvent.ColumnCount = 2
        Me.tlpTriggerEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTriggerEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTriggerEvent.Controls.Add(Me.lblTriggerEvent, 0, 0)
        Me.tlpTriggerEvent.Controls.Add(Me.comboEvent, 1, 0)
        Me.tlpTriggerEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTriggerEvent.Location = New System.Drawing.Point(0, 0)
        Me.tlpTriggerEvent.Name = "tlpTriggerEvent"
        Me.tlpTriggerEvent.RowCount = 1
        Me.tlpTriggerEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTriggerEvent.Size = New System.Drawing.Size(702, 30)
        Me.tlpTriggerEvent.TabIndex = 0
        '
        'lblTriggerEvent
        '
        Me.lblTriggerEvent.AutoSize = True
        Me.lblTriggerEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTriggerEvent.Location = New System.Drawing.Point(3, 0)
        Me.lblTriggerEvent.Name = "lblTriggerEvent"
        Me.lblTriggerEvent.Size = New System.Drawing.Size(100, 30)
        Me.lblTriggerEvent.TabIndex = 65
        Me.lblTriggerEvent.Text = "lblTriggerEvent"
        Me.lblTriggerEvent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'comboEvent
        '
        Me.comboEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEvent.FormattingEnabled = True
        Me.comboEvent.Location = New System.Drawing.Point(106, 3)
        Me.comboEvent.Margin = New System.Windows.Forms.Padding(0, 3, 5, 3)
        Me.comboEvent.Name = "comboEvent"
        Me.comboEvent.Size = New System.Drawing.Size(591, 24)
        Me.comboEvent.TabIndex = 6
        '
        'spEnableScenario
        '
        Me.spEnableScenario.BackColor = System.Drawing.SystemColors.HotTrack
        Me.spEnableScenario.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.spEnableScenario.Controls.Add(Me.tlpEnableScenario)
        Me.spEnableScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spEnableScenario.Edge = 11
        Me.spEnableScenario.ForeColor = System.Drawing.Color.White
        Me.spEnableScenario.Location = New System.Drawing.Point(708, 3)
        Me.spEnableScenario.Name = "spEnableScenario"
        Me.spEnableScenario.penWidth = 1.0!
        Me.spEnableScenario.Size = New System.Drawing.Size(229, 27)
        Me.spEnableScenario.TabIndex = 69
        '
        'tlpEnableScenario
        '
        Me.tlpEnableScenario.ColumnCount = 1
        Me.tlpEnableScenario.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpEnableScenario.Controls.Add(Me.checkEnable, 0, 0)
        Me.tlpEnableScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEnableScenario.Location = New System.Drawing.Point(0, 0)
        Me.tlpEnableScenario.Name = "tlpEnableScenario"
        Me.tlpEnableScenario.RowCount = 1
        Me.tlpEnableScenario.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpEnableScenario.Size = New System.Drawing.Size(229, 27)
        Me.tlpEnableScenario.TabIndex = 0
        '
        'checkEnable
        '
        Me.checkEnable.AutoSize = True
        Me.checkEnable.BackColor = System.Drawing.Color.White
        Me.checkEnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.checkEnable.ForeColor = System.Drawing.Color.Black
        Me.checkEnable.Location = New System.Drawing.Point(6, 3)
        Me.checkEnable.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.checkEnable.Name = "checkEnable"
        Me.checkEnable.Size = New System.Drawing.Size(217, 21)
        Me.checkEnable.TabIndex = 32
        Me.checkEnable.Text = "checkEnable"
        Me.checkEnable.UseVisualStyleBackColor = False
        '
        'spScenarioName
        '
        Me.spScenarioName.BackColor = System.Drawing.SystemColors.HotTrack
        Me.spScenarioName.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.tlpMain.SetColumnSpan(Me.spScenarioName, 2)
        Me.spScenarioName.Controls.Add(Me.tlpScenarioName)
        Me.spScenarioName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spScenarioName.Edge = 11
        Me.spScenarioName.ForeColor = System.Drawing.Color.White
        Me.spScenarioName.Location = New System.Drawing.Point(235, 3)
        Me.spScenarioName.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.spScenarioName.Name = "spScenarioName"
        Me.spScenarioName.penWidth = 1.0!
        Me.spScenarioName.Size = New System.Drawing.Size(467, 27)
        Me.spScenarioName.TabIndex = 70
        '
        'tlpScenarioName
        '
        Me.tlpScenarioName.ColumnCount = 2
        Me.tlpScenarioName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpScenarioName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpScenarioName.Controls.Add(Me.lblScenarioName, 0, 0)
        Me.tlpScenarioName.Controls.Add(Me.txtName, 1, 0)
        Me.tlpScenarioName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpScenarioName.Location = New System.Drawing.Point(0, 0)
        Me.tlpScenarioName.Name = "tlpScenarioName"
        Me.tlpScenarioName.RowCount = 1
        Me.tlpScenarioName.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpScenarioName.Size = New System.Drawing.Size(467, 27)
        Me.tlpScenarioName.TabIndex = 0
        '
        'lblScenarioName
        '
        Me.lblScenarioName.AutoSize = True
        Me.lblScenarioName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScenarioName.Location = New System.Drawing.Point(3, 0)
        Me.lblScenarioName.Name = "lblScenarioName"
        Me.lblScenarioName.Size = New System.Drawing.Size(113, 27)
        Me.lblScenarioName.TabIndex = 64
        Me.lblScenarioName.Text = "lblScenarioName"
        Me.lblScenarioName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.Location = New System.Drawing.Point(119, 3)
        Me.txtName.Margin = New System.Windows.Forms.Padding(0, 3, 5, 3)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(343, 22)
        Me.txtName.TabIndex = 21
        '
        'ofdExeFile
        '
        Me.ofdExeFile.SupportMultiDottedExtensions = True
        '
        'frmScenarios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(940, 577)
        Me.Controls.Add(Me.tlpMain)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmScenarios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmScenarios"
        Me.tlpMain.ResumeLayout(False)
        Me.tlpButtons.ResumeLayout(False)
        Me.spScenarios.ResumeLayout(False)
        Me.tlpScenarios.ResumeLayout(False)
        Me.tlpScenarios.PerformLayout()
        Me.spTriggerDevices.ResumeLayout(False)
        Me.tlpTriggerDevice.ResumeLayout(False)
        Me.tlpTriggerDevice.PerformLayout()
        Me.panelTrigerDevices.ResumeLayout(False)
        Me.spTriggerUsers.ResumeLayout(False)
        Me.tlpTriggerUsers.ResumeLayout(False)
        Me.tlpTriggerUsers.PerformLayout()
        Me.spTriggerOperators.ResumeLayout(False)
        Me.tlpTriggerOperators.ResumeLayout(False)
        Me.tlpTriggerOperators.PerformLayout()
        Me.spActions.ResumeLayout(False)
        Me.tlpActions.ResumeLayout(False)
        Me.tlpActions.PerformLayout()
        Me.tabActions.ResumeLayout(False)
        Me.tabOutputs.ResumeLayout(False)
        Me.tlpOutputs.ResumeLayout(False)
        Me.tlpOutputs.PerformLayout()
        Me.tabDoors.ResumeLayout(False)
        Me.tlpDoors.ResumeLayout(False)
        Me.tlpDoors.PerformLayout()
        Me.tabSendMail.ResumeLayout(False)
        Me.tlpMail.ResumeLayout(False)
        Me.tlpMail.PerformLayout()
        Me.tabRunExe.ResumeLayout(False)
        Me.tlpRunExe.ResumeLayout(False)
        Me.tlpRunExe.PerformLayout()
        Me.tabPlaySound.ResumeLayout(False)
        Me.tlpSound.ResumeLayout(False)
        Me.tlpSound.PerformLayout()
        Me.flpPlayCounts.ResumeLayout(False)
        Me.flpPlayCounts.PerformLayout()
        Me.tabSendMessageToOperators.ResumeLayout(False)
        Me.tlpOperatorMessage.ResumeLayout(False)
        Me.tlpOperatorMessage.PerformLayout()
        Me.flpMessageText.ResumeLayout(False)
        Me.flpMessageText.PerformLayout()
        Me.flpMessageBox.ResumeLayout(False)
        Me.flpMessageBox.PerformLayout()
        Me.spTriggerEvent.ResumeLayout(False)
        Me.tlpTriggerEvent.ResumeLayout(False)
        Me.tlpTriggerEvent.PerformLayout()
        Me.spEnableScenario.ResumeLayout(False)
        Me.tlpEnableScenario.ResumeLayout(False)
        Me.tlpEnableScenario.PerformLayout()
        Me.spScenarioName.ResumeLayout(False)
        Me.tlpScenarioName.ResumeLayout(False)
        Me.tlpScenarioName.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
