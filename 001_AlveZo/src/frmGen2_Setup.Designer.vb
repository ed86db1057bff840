Partial Class frmGen2_Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SliderBuzzer = New MaterialSkin.Controls.MaterialSlider()
        Me.TrackBarGreen = New MaterialSkin.Controls.MaterialSlider()
        Me.TrackBarRed = New MaterialSkin.Controls.MaterialSlider()
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.Label37 = New MaterialSkin.Controls.MaterialLabel()
        Me.lblRedText = New System.Windows.Forms.Label()
        Me.lblBacklight = New System.Windows.Forms.Label()
        Me.lblGreenText = New System.Windows.Forms.Label()
        Me.lblBackColor = New System.Windows.Forms.Label()
        Me.lblRed = New System.Windows.Forms.Label()
        Me.comPort = New System.IO.Ports.SerialPort(Me.components)
        Me.ComboBoxMifare = New System.Windows.Forms.ComboBox()
        Me.ComboMifareMode = New System.Windows.Forms.ComboBox()
        Me.flpMifare = New System.Windows.Forms.FlowLayoutPanel()
        Me.ComboBoxEM400 = New System.Windows.Forms.ComboBox()
        Me.TabPassword = New System.Windows.Forms.TabPage()
        Me.ButtonSendResetKey = New MaterialSkin.Controls.MaterialButton()
        Me.ButtonCreateSnFile = New MaterialSkin.Controls.MaterialButton()
        Me.LabelResetPassword = New MaterialSkin.Controls.MaterialLabel()
        Me.ButtonChangePassword = New MaterialSkin.Controls.MaterialButton()
        Me.TextBoxConfirmNewPassword = New System.Windows.Forms.TextBox()
        Me.lblConfirmPassword = New MaterialSkin.Controls.MaterialLabel()
        Me.LabelNewPassword = New MaterialSkin.Controls.MaterialLabel()
        Me.TextBoxNewPassword = New System.Windows.Forms.TextBox()
        Me.LabelChangePassword = New MaterialSkin.Controls.MaterialLabel()
        Me.lblCurrentPassword = New MaterialSkin.Controls.MaterialLabel()
        Me.TextBoxOldPassword = New System.Windows.Forms.TextBox()
        Me.tabFirmwareUpdate = New System.Windows.Forms.TabPage()
        Me.lblCounter = New MaterialSkin.Controls.MaterialLabel()
        Me.txtManual = New System.Windows.Forms.RichTextBox()
        Me.ProgressBar1 = New MaterialSkin.Controls.MaterialProgressBar()
        Me.btnUpdateFirmware = New MaterialSkin.Controls.MaterialButton()
        Me.lblFirmwareUpdateManual = New MaterialSkin.Controls.MaterialLabel()
        Me.lblFirmwareVersions = New MaterialSkin.Controls.MaterialLabel()
        Me.comboFirmware = New System.Windows.Forms.ComboBox()
        Me.lblRevisionHistory = New MaterialSkin.Controls.MaterialLabel()
        Me.txtHistory = New System.Windows.Forms.RichTextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tmrFirmwareUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnReadFromReader = New MaterialSkin.Controls.MaterialButton()
        Me.lblUSBReader = New System.Windows.Forms.Label()
        Me.tlpConfiguration = New System.Windows.Forms.TableLayoutPanel()
        Me.lblChangeReaderConfigPassword = New System.Windows.Forms.Label()
        Me.tlpChangePassword = New System.Windows.Forms.TableLayoutPanel()
        Me.lblConfirmNewPassword = New System.Windows.Forms.Label()
        Me.CheckChangePassword = New MaterialSkin.Controls.MaterialCheckbox()
        Me.btnHideOldPassword = New System.Windows.Forms.Button()
        Me.txtNewPassword = New System.Windows.Forms.TextBox()
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox()
        Me.lblPasswordHelp = New System.Windows.Forms.Label()
        Me.lblNewPassword = New System.Windows.Forms.Label()
        Me.lbl13MHz = New System.Windows.Forms.Label()
        Me.lbl125KHz = New System.Windows.Forms.Label()
        Me.flp125KHz = New System.Windows.Forms.FlowLayoutPanel()
        Me.ComboBox125KHz = New System.Windows.Forms.ComboBox()
        Me.lblBaseFrequency = New MaterialSkin.Controls.MaterialLabel()
        Me.lblBLEPower = New System.Windows.Forms.Label()
        Me.flpBLECommands = New System.Windows.Forms.FlowLayoutPanel()
        Me.ComboBLE = New System.Windows.Forms.ComboBox()
        Me.btnGetBLEConfig = New MaterialSkin.Controls.MaterialButton()
        Me.btnBLEFirmwareUpdate = New MaterialSkin.Controls.MaterialButton()
        Me.btnResetBle = New MaterialSkin.Controls.MaterialButton()
        Me.CheckBacklight = New System.Windows.Forms.CheckBox()
        Me.lblBlueText = New System.Windows.Forms.Label()
        Me.lblBlue = New System.Windows.Forms.Label()
        Me.TrackBarBlue = New MaterialSkin.Controls.MaterialSlider()
        Me.lblBuzzerLevel = New System.Windows.Forms.Label()
        Me.lblBuzzer = New MaterialSkin.Controls.MaterialLabel()
        Me.lblBuzerEnable = New System.Windows.Forms.Label()
        Me.CheckBoxBuzzer = New System.Windows.Forms.CheckBox()
        Me.lblPINLength = New System.Windows.Forms.Label()
        Me.ComboBoxPINLength = New System.Windows.Forms.ComboBox()
        Me.flpConfigButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnExportConfig = New MaterialSkin.Controls.MaterialButton()
        Me.btnImportConfig = New MaterialSkin.Controls.MaterialButton()
        Me.ProgressBarConnect = New MaterialSkin.Controls.MaterialProgressBar()
        Me.btnSendConfig = New MaterialSkin.Controls.MaterialButton()
        Me.LabelDeviceInfo = New System.Windows.Forms.Label()
        Me.btnCreateConfigCard = New MaterialSkin.Controls.MaterialButton()
        Me.btnEraseConfigCard = New MaterialSkin.Controls.MaterialButton()
        Me.lblUseDesfireCard = New System.Windows.Forms.Label()
        Me.lblAboutDesktopReader = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblSerialPort = New System.Windows.Forms.Label()
        Me.comboPorts = New System.Windows.Forms.ComboBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.btnConnectToDevice = New MaterialSkin.Controls.MaterialButton()
        Me.lblConnectionStatus = New System.Windows.Forms.Label()
        Me.MaterialTabSelector1 = New MaterialSkin.Controls.MaterialTabSelector()
        Me.TabDeviceConfiguration = New MaterialSkin.Controls.MaterialTabControl()
        Me.tabConfiguration = New System.Windows.Forms.TabPage()
        Me.flpMifare.SuspendLayout()
        Me.TabPassword.SuspendLayout()
        Me.tabFirmwareUpdate.SuspendLayout()
        Me.tlpConfiguration.SuspendLayout()
        Me.tlpChangePassword.SuspendLayout()
        Me.flp125KHz.SuspendLayout()
        Me.flpBLECommands.SuspendLayout()
        Me.flpConfigButtons.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.TabDeviceConfiguration.SuspendLayout()
        Me.tabConfiguration.SuspendLayout()
        Me.SuspendLayout()
        '
        'SliderBuzzer
        '
        Me.SliderBuzzer.Depth = 0
        Me.SliderBuzzer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SliderBuzzer.Location = New System.Drawing.Point(268, 316)
        Me.SliderBuzzer.Margin = New System.Windows.Forms.Padding(0, 0, 50, 0)
        Me.SliderBuzzer.MouseState = MaterialSkin.MouseState.HOVER
        Me.SliderBuzzer.Name = "SliderBuzzer"
        Me.SliderBuzzer.RangeMax = 10
        Me.SliderBuzzer.ShowText = False
        Me.SliderBuzzer.ShowValue = False
        Me.SliderBuzzer.Size = New System.Drawing.Size(614, 40)
        Me.SliderBuzzer.TabIndex = 40
        Me.SliderBuzzer.Text = ""
        Me.SliderBuzzer.Value = 10
        Me.SliderBuzzer.ValueMax = 10
        Me.SliderBuzzer.ValueSuffix = "0%"
        '
        'TrackBarGreen
        '
        Me.TrackBarGreen.Depth = 0
        Me.TrackBarGreen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrackBarGreen.Location = New System.Drawing.Point(268, 236)
        Me.TrackBarGreen.Margin = New System.Windows.Forms.Padding(0, 0, 50, 0)
        Me.TrackBarGreen.MouseState = MaterialSkin.MouseState.HOVER
        Me.TrackBarGreen.Name = "TrackBarGreen"
        Me.TrackBarGreen.RangeMax = 50
        Me.TrackBarGreen.ShowText = False
        Me.TrackBarGreen.ShowValue = False
        Me.TrackBarGreen.Size = New System.Drawing.Size(631, 40)
        Me.TrackBarGreen.TabIndex = 41
        Me.TrackBarGreen.Text = ""
        Me.TrackBarGreen.Value = 37
        '
        'TrackBarRed
        '
        Me.TrackBarRed.Depth = 0
        Me.TrackBarRed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrackBarRed.Location = New System.Drawing.Point(268, 276)
        Me.TrackBarRed.Margin = New System.Windows.Forms.Padding(0, 0, 50, 0)
        Me.TrackBarRed.MouseState = MaterialSkin.MouseState.HOVER
        Me.TrackBarRed.Name = "TrackBarRed"
        Me.TrackBarRed.RangeMax = 50
        Me.TrackBarRed.ShowText = False
        Me.TrackBarRed.ShowValue = False
        Me.TrackBarRed.Size = New System.Drawing.Size(631, 40)
        Me.TrackBarRed.TabIndex = 42
        Me.TrackBarRed.Text = ""
        Me.TrackBarRed.Value = 45
        '
        'lblGreen
        '
        Me.lblGreen.BackColor = System.Drawing.Color.Black
        Me.lblGreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGreen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreen.ForeColor = System.Drawing.Color.White
        Me.lblGreen.Location = New System.Drawing.Point(196, 246)
        Me.lblGreen.Margin = New System.Windows.Forms.Padding(10)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Size = New System.Drawing.Size(62, 20)
        Me.lblGreen.TabIndex = 30
        Me.lblGreen.Text = "74 %"
        Me.lblGreen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label37.AutoSize = True
        Me.Label37.Depth = 0
        Me.Label37.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label37.Location = New System.Drawing.Point(665, 7)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.MouseState = MaterialSkin.MouseState.HOVER
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(30, 19)
        Me.Label37.TabIndex = 28
        Me.Label37.Text = "KHz"
        '
        'lblRedText
        '
        Me.lblRedText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRedText.AutoSize = True
        Me.lblRedText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRedText.Location = New System.Drawing.Point(4, 288)
        Me.lblRedText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRedText.Name = "lblRedText"
        Me.lblRedText.Size = New System.Drawing.Size(75, 16)
        Me.lblRedText.TabIndex = 61
        Me.lblRedText.Text = "lblRedText"
        Me.lblRedText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBacklight
        '
        Me.lblBacklight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBacklight.AutoSize = True
        Me.lblBacklight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBacklight.Location = New System.Drawing.Point(4, 171)
        Me.lblBacklight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBacklight.Name = "lblBacklight"
        Me.lblBacklight.Size = New System.Drawing.Size(82, 16)
        Me.lblBacklight.TabIndex = 59
        Me.lblBacklight.Text = "lblBacklight"
        Me.lblBacklight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGreenText
        '
        Me.lblGreenText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGreenText.AutoSize = True
        Me.lblGreenText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreenText.Location = New System.Drawing.Point(4, 248)
        Me.lblGreenText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGreenText.Name = "lblGreenText"
        Me.lblGreenText.Size = New System.Drawing.Size(89, 16)
        Me.lblGreenText.TabIndex = 60
        Me.lblGreenText.Text = "lblGreenText"
        Me.lblGreenText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBackColor
        '
        Me.lblBackColor.BackColor = System.Drawing.Color.Black
        Me.lblBackColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBackColor.ForeColor = System.Drawing.Color.White
        Me.lblBackColor.Location = New System.Drawing.Point(196, 172)
        Me.lblBackColor.Margin = New System.Windows.Forms.Padding(10)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(62, 14)
        Me.lblBackColor.TabIndex = 0
        Me.lblBackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRed
        '
        Me.lblRed.BackColor = System.Drawing.Color.Black
        Me.lblRed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRed.ForeColor = System.Drawing.Color.White
        Me.lblRed.Location = New System.Drawing.Point(196, 286)
        Me.lblRed.Margin = New System.Windows.Forms.Padding(10)
        Me.lblRed.Name = "lblRed"
        Me.lblRed.Size = New System.Drawing.Size(62, 20)
        Me.lblRed.TabIndex = 28
        Me.lblRed.Text = "90 %"
        Me.lblRed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'comPort
        '
        Me.comPort.BaudRate = 38400
        Me.comPort.ReadTimeout = 1000
        '
        'ComboBoxMifare
        '
        Me.ComboBoxMifare.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxMifare.DropDownHeight = 174
        Me.ComboBoxMifare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMifare.DropDownWidth = 121
        Me.ComboBoxMifare.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ComboBoxMifare.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboBoxMifare.FormattingEnabled = True
        Me.ComboBoxMifare.IntegralHeight = False
        Me.ComboBoxMifare.ItemHeight = 17
        Me.ComboBoxMifare.Items.AddRange(New Object() {"Disabled", "ISO14443-A (Mifare, NTAG)", "ISO15693", "HID iClass"})
        Me.ComboBoxMifare.Location = New System.Drawing.Point(0, 0)
        Me.ComboBoxMifare.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBoxMifare.MaxDropDownItems = 4
        Me.ComboBoxMifare.Name = "ComboBoxMifare"
        Me.ComboBoxMifare.Size = New System.Drawing.Size(366, 25)
        Me.ComboBoxMifare.TabIndex = 24
        '
        'ComboMifareMode
        '
        Me.ComboMifareMode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboMifareMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboMifareMode.DisplayMember = "Key"
        Me.ComboMifareMode.DropDownHeight = 174
        Me.ComboMifareMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMifareMode.DropDownWidth = 121
        Me.flpMifare.SetFlowBreak(Me.ComboMifareMode, True)
        Me.ComboMifareMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ComboMifareMode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboMifareMode.FormattingEnabled = True
        Me.ComboMifareMode.IntegralHeight = False
        Me.ComboMifareMode.ItemHeight = 17
        Me.ComboMifareMode.Location = New System.Drawing.Point(369, 0)
        Me.ComboMifareMode.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ComboMifareMode.MaxDropDownItems = 4
        Me.ComboMifareMode.Name = "ComboMifareMode"
        Me.ComboMifareMode.Size = New System.Drawing.Size(343, 25)
        Me.ComboMifareMode.TabIndex = 34
        Me.ComboMifareMode.ValueMember = "Value"
        '
        'flpMifare
        '
        Me.flpMifare.AutoSize = True
        Me.flpMifare.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpMifare.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpConfiguration.SetColumnSpan(Me.flpMifare, 2)
        Me.flpMifare.Controls.Add(Me.ComboBoxMifare)
        Me.flpMifare.Controls.Add(Me.ComboMifareMode)
        Me.flpMifare.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpMifare.Location = New System.Drawing.Point(186, 50)
        Me.flpMifare.Margin = New System.Windows.Forms.Padding(0)
        Me.flpMifare.Name = "flpMifare"
        Me.flpMifare.Size = New System.Drawing.Size(870, 27)
        Me.flpMifare.TabIndex = 32
        '
        'ComboBoxEM400
        '
        Me.ComboBoxEM400.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxEM400.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxEM400.DropDownHeight = 174
        Me.ComboBoxEM400.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEM400.DropDownWidth = 121
        Me.ComboBoxEM400.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ComboBoxEM400.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboBoxEM400.FormattingEnabled = True
        Me.ComboBoxEM400.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ComboBoxEM400.IntegralHeight = False
        Me.ComboBoxEM400.ItemHeight = 17
        Me.ComboBoxEM400.Items.AddRange(New Object() {"125.00", "125.98", "126.98", "128.00", "129.00 (HID Default)", "130.00", "131.10", "132.23 (EM4100 default)", "133.33", "134.45", "135.60", "136.75", "137.90", "139.10", "140.40"})
        Me.ComboBoxEM400.Location = New System.Drawing.Point(399, 4)
        Me.ComboBoxEM400.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEM400.MaxDropDownItems = 4
        Me.ComboBoxEM400.Name = "ComboBoxEM400"
        Me.ComboBoxEM400.Size = New System.Drawing.Size(258, 25)
        Me.ComboBoxEM400.TabIndex = 2
        '
        'TabPassword
        '
        Me.TabPassword.BackColor = System.Drawing.Color.White
        Me.TabPassword.Controls.Add(Me.ButtonSendResetKey)
        Me.TabPassword.Controls.Add(Me.ButtonCreateSnFile)
        Me.TabPassword.Controls.Add(Me.LabelResetPassword)
        Me.TabPassword.Controls.Add(Me.ButtonChangePassword)
        Me.TabPassword.Controls.Add(Me.TextBoxConfirmNewPassword)
        Me.TabPassword.Controls.Add(Me.lblConfirmPassword)
        Me.TabPassword.Controls.Add(Me.LabelNewPassword)
        Me.TabPassword.Controls.Add(Me.TextBoxNewPassword)
        Me.TabPassword.Controls.Add(Me.LabelChangePassword)
        Me.TabPassword.Controls.Add(Me.lblCurrentPassword)
        Me.TabPassword.Controls.Add(Me.TextBoxOldPassword)
        Me.TabPassword.Location = New System.Drawing.Point(4, 25)
        Me.TabPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPassword.Name = "TabPassword"
        Me.TabPassword.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPassword.Size = New System.Drawing.Size(1056, 579)
        Me.TabPassword.TabIndex = 6
        Me.TabPassword.Text = "TabPassword"
        '
        'ButtonSendResetKey
        '
        Me.ButtonSendResetKey.AutoSize = False
        Me.ButtonSendResetKey.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonSendResetKey.BackColor = System.Drawing.Color.White
        Me.ButtonSendResetKey.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.ButtonSendResetKey.Depth = 0
        Me.ButtonSendResetKey.HighEmphasis = True
        Me.ButtonSendResetKey.Icon = Nothing
        Me.ButtonSendResetKey.Location = New System.Drawing.Point(240, 394)
        Me.ButtonSendResetKey.Margin = New System.Windows.Forms.Padding(7)
        Me.ButtonSendResetKey.MouseState = MaterialSkin.MouseState.HOVER
        Me.ButtonSendResetKey.Name = "ButtonSendResetKey"
        Me.ButtonSendResetKey.NoAccentTextColor = System.Drawing.Color.Empty
        Me.ButtonSendResetKey.Size = New System.Drawing.Size(299, 44)
        Me.ButtonSendResetKey.TabIndex = 10
        Me.ButtonSendResetKey.Text = "ButtonSendResetKey"
        Me.ButtonSendResetKey.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.ButtonSendResetKey.UseAccentColor = False
        Me.ButtonSendResetKey.UseVisualStyleBackColor = False
        '
        'ButtonCreateSnFile
        '
        Me.ButtonCreateSnFile.AutoSize = False
        Me.ButtonCreateSnFile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonCreateSnFile.BackColor = System.Drawing.Color.White
        Me.ButtonCreateSnFile.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.ButtonCreateSnFile.Depth = 0
        Me.ButtonCreateSnFile.HighEmphasis = True
        Me.ButtonCreateSnFile.Icon = Nothing
        Me.ButtonCreateSnFile.Location = New System.Drawing.Point(240, 336)
        Me.ButtonCreateSnFile.Margin = New System.Windows.Forms.Padding(7)
        Me.ButtonCreateSnFile.MouseState = MaterialSkin.MouseState.HOVER
        Me.ButtonCreateSnFile.Name = "ButtonCreateSnFile"
        Me.ButtonCreateSnFile.NoAccentTextColor = System.Drawing.Color.Empty
        Me.ButtonCreateSnFile.Size = New System.Drawing.Size(299, 44)
        Me.ButtonCreateSnFile.TabIndex = 9
        Me.ButtonCreateSnFile.Text = "ButtonCreateSnFile"
        Me.ButtonCreateSnFile.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.ButtonCreateSnFile.UseAccentColor = False
        Me.ButtonCreateSnFile.UseVisualStyleBackColor = False
        '
        'LabelResetPassword
        '
        Me.LabelResetPassword.AutoSize = True
        Me.LabelResetPassword.Depth = 0
        Me.LabelResetPassword.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.LabelResetPassword.Location = New System.Drawing.Point(12, 309)
        Me.LabelResetPassword.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.LabelResetPassword.MouseState = MaterialSkin.MouseState.HOVER
        Me.LabelResetPassword.Name = "LabelResetPassword"
        Me.LabelResetPassword.Size = New System.Drawing.Size(149, 19)
        Me.LabelResetPassword.TabIndex = 8
        Me.LabelResetPassword.Text = "LabelResetPassword"
        Me.LabelResetPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonChangePassword
        '
        Me.ButtonChangePassword.AutoSize = False
        Me.ButtonChangePassword.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonChangePassword.BackColor = System.Drawing.Color.White
        Me.ButtonChangePassword.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.ButtonChangePassword.Depth = 0
        Me.ButtonChangePassword.HighEmphasis = True
        Me.ButtonChangePassword.Icon = Nothing
        Me.ButtonChangePassword.Location = New System.Drawing.Point(240, 204)
        Me.ButtonChangePassword.Margin = New System.Windows.Forms.Padding(7)
        Me.ButtonChangePassword.MouseState = MaterialSkin.MouseState.HOVER
        Me.ButtonChangePassword.Name = "ButtonChangePassword"
        Me.ButtonChangePassword.NoAccentTextColor = System.Drawing.Color.Empty
        Me.ButtonChangePassword.Size = New System.Drawing.Size(299, 44)
        Me.ButtonChangePassword.TabIndex = 5
        Me.ButtonChangePassword.Text = "ButtonChangePassword"
        Me.ButtonChangePassword.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.ButtonChangePassword.UseAccentColor = False
        Me.ButtonChangePassword.UseVisualStyleBackColor = False
        Me.ButtonChangePassword.Visible = False
        '
        'TextBoxConfirmNewPassword
        '
        Me.TextBoxConfirmNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxConfirmNewPassword.Location = New System.Drawing.Point(320, 145)
        Me.TextBoxConfirmNewPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxConfirmNewPassword.MaxLength = 6
        Me.TextBoxConfirmNewPassword.Name = "TextBoxConfirmNewPassword"
        Me.TextBoxConfirmNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxConfirmNewPassword.Size = New System.Drawing.Size(219, 26)
        Me.TextBoxConfirmNewPassword.TabIndex = 4
        '
        'lblConfirmPassword
        '
        Me.lblConfirmPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblConfirmPassword.AutoSize = True
        Me.lblConfirmPassword.Depth = 0
        Me.lblConfirmPassword.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblConfirmPassword.Location = New System.Drawing.Point(12, 152)
        Me.lblConfirmPassword.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.lblConfirmPassword.MouseState = MaterialSkin.MouseState.HOVER
        Me.lblConfirmPassword.Name = "lblConfirmPassword"
        Me.lblConfirmPassword.Size = New System.Drawing.Size(145, 19)
        Me.lblConfirmPassword.TabIndex = 2
        Me.lblConfirmPassword.Text = "lblConfirmPassword"
        Me.lblConfirmPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNewPassword
        '
        Me.LabelNewPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelNewPassword.AutoSize = True
        Me.LabelNewPassword.Depth = 0
        Me.LabelNewPassword.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.LabelNewPassword.Location = New System.Drawing.Point(12, 105)
        Me.LabelNewPassword.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.LabelNewPassword.MouseState = MaterialSkin.MouseState.HOVER
        Me.LabelNewPassword.Name = "LabelNewPassword"
        Me.LabelNewPassword.Size = New System.Drawing.Size(141, 19)
        Me.LabelNewPassword.TabIndex = 1
        Me.LabelNewPassword.Text = "LabelNewPassword"
        Me.LabelNewPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxNewPassword
        '
        Me.TextBoxNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxNewPassword.Location = New System.Drawing.Point(320, 100)
        Me.TextBoxNewPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxNewPassword.MaxLength = 6
        Me.TextBoxNewPassword.Name = "TextBoxNewPassword"
        Me.TextBoxNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxNewPassword.Size = New System.Drawing.Size(219, 26)
        Me.TextBoxNewPassword.TabIndex = 3
        '
        'LabelChangePassword
        '
        Me.LabelChangePassword.AutoSize = True
        Me.LabelChangePassword.Depth = 0
        Me.LabelChangePassword.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.LabelChangePassword.Location = New System.Drawing.Point(12, 21)
        Me.LabelChangePassword.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.LabelChangePassword.MouseState = MaterialSkin.MouseState.HOVER
        Me.LabelChangePassword.Name = "LabelChangePassword"
        Me.LabelChangePassword.Size = New System.Drawing.Size(164, 19)
        Me.LabelChangePassword.TabIndex = 0
        Me.LabelChangePassword.Text = "LabelChangePassword"
        Me.LabelChangePassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentPassword
        '
        Me.lblCurrentPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblCurrentPassword.AutoSize = True
        Me.lblCurrentPassword.Depth = 0
        Me.lblCurrentPassword.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCurrentPassword.Location = New System.Drawing.Point(12, 58)
        Me.lblCurrentPassword.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurrentPassword.MouseState = MaterialSkin.MouseState.HOVER
        Me.lblCurrentPassword.Name = "lblCurrentPassword"
        Me.lblCurrentPassword.Size = New System.Drawing.Size(139, 19)
        Me.lblCurrentPassword.TabIndex = 6
        Me.lblCurrentPassword.Text = "lblCurrentPassword"
        Me.lblCurrentPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxOldPassword
        '
        Me.TextBoxOldPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxOldPassword.Location = New System.Drawing.Point(320, 53)
        Me.TextBoxOldPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxOldPassword.MaxLength = 6
        Me.TextBoxOldPassword.Name = "TextBoxOldPassword"
        Me.TextBoxOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxOldPassword.Size = New System.Drawing.Size(219, 26)
        Me.TextBoxOldPassword.TabIndex = 7
        '
        'tabFirmwareUpdate
        '
        Me.tabFirmwareUpdate.BackColor = System.Drawing.Color.White
        Me.tabFirmwareUpdate.Controls.Add(Me.lblCounter)
        Me.tabFirmwareUpdate.Controls.Add(Me.txtManual)
        Me.tabFirmwareUpdate.Controls.Add(Me.ProgressBar1)
        Me.tabFirmwareUpdate.Controls.Add(Me.btnUpdateFirmware)
        Me.tabFirmwareUpdate.Controls.Add(Me.lblFirmwareUpdateManual)
        Me.tabFirmwareUpdate.Controls.Add(Me.lblFirmwareVersions)
        Me.tabFirmwareUpdate.Controls.Add(Me.comboFirmware)
        Me.tabFirmwareUpdate.Controls.Add(Me.lblRevisionHistory)
        Me.tabFirmwareUpdate.Controls.Add(Me.txtHistory)
        Me.tabFirmwareUpdate.Location = New System.Drawing.Point(4, 25)
        Me.tabFirmwareUpdate.Margin = New System.Windows.Forms.Padding(4)
        Me.tabFirmwareUpdate.Name = "tabFirmwareUpdate"
        Me.tabFirmwareUpdate.Size = New System.Drawing.Size(1056, 579)
        Me.tabFirmwareUpdate.TabIndex = 7
        Me.tabFirmwareUpdate.Text = "tabFirmwareUpdate"
        '
        'lblCounter
        '
        Me.lblCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Depth = 0
        Me.lblCounter.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCounter.Location = New System.Drawing.Point(639, 416)
        Me.lblCounter.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.lblCounter.MouseState = MaterialSkin.MouseState.HOVER
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(10, 19)
        Me.lblCounter.TabIndex = 10
        Me.lblCounter.Text = "0"
        '
        'txtManual
        '
        Me.txtManual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtManual.Location = New System.Drawing.Point(365, 70)
        Me.txtManual.Margin = New System.Windows.Forms.Padding(4)
        Me.txtManual.Name = "txtManual"
        Me.txtManual.Size = New System.Drawing.Size(332, 327)
        Me.txtManual.TabIndex = 14
        Me.txtManual.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Depth = 0
        Me.ProgressBar1.Location = New System.Drawing.Point(266, 421)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.ProgressBar1.MouseState = MaterialSkin.MouseState.HOVER
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(359, 5)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 9
        '
        'btnUpdateFirmware
        '
        Me.btnUpdateFirmware.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateFirmware.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpdateFirmware.BackColor = System.Drawing.Color.White
        Me.btnUpdateFirmware.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnUpdateFirmware.Depth = 0
        Me.btnUpdateFirmware.HighEmphasis = True
        Me.btnUpdateFirmware.Icon = Nothing
        Me.btnUpdateFirmware.Location = New System.Drawing.Point(7, 406)
        Me.btnUpdateFirmware.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.btnUpdateFirmware.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnUpdateFirmware.Name = "btnUpdateFirmware"
        Me.btnUpdateFirmware.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnUpdateFirmware.Size = New System.Drawing.Size(181, 36)
        Me.btnUpdateFirmware.TabIndex = 8
        Me.btnUpdateFirmware.Text = "btnUpdateFirmware"
        Me.btnUpdateFirmware.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnUpdateFirmware.UseAccentColor = False
        Me.btnUpdateFirmware.UseVisualStyleBackColor = False
        '
        'lblFirmwareUpdateManual
        '
        Me.lblFirmwareUpdateManual.AutoSize = True
        Me.lblFirmwareUpdateManual.Depth = 0
        Me.lblFirmwareUpdateManual.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblFirmwareUpdateManual.Location = New System.Drawing.Point(369, 46)
        Me.lblFirmwareUpdateManual.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFirmwareUpdateManual.MouseState = MaterialSkin.MouseState.HOVER
        Me.lblFirmwareUpdateManual.Name = "lblFirmwareUpdateManual"
        Me.lblFirmwareUpdateManual.Size = New System.Drawing.Size(188, 19)
        Me.lblFirmwareUpdateManual.TabIndex = 12
        Me.lblFirmwareUpdateManual.Text = "lblFirmwareUpdateManual"
        '
        'lblFirmwareVersions
        '
        Me.lblFirmwareVersions.AutoSize = True
        Me.lblFirmwareVersions.Depth = 0
        Me.lblFirmwareVersions.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblFirmwareVersions.Location = New System.Drawing.Point(12, 19)
        Me.lblFirmwareVersions.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.lblFirmwareVersions.MouseState = MaterialSkin.MouseState.HOVER
        Me.lblFirmwareVersions.Name = "lblFirmwareVersions"
        Me.lblFirmwareVersions.Size = New System.Drawing.Size(145, 19)
        Me.lblFirmwareVersions.TabIndex = 6
        Me.lblFirmwareVersions.Text = "lblFirmwareVersions"
        '
        'comboFirmware
        '
        Me.comboFirmware.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.comboFirmware.DropDownHeight = 174
        Me.comboFirmware.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFirmware.DropDownWidth = 121
        Me.comboFirmware.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.comboFirmware.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.comboFirmware.FormattingEnabled = True
        Me.comboFirmware.IntegralHeight = False
        Me.comboFirmware.ItemHeight = 17
        Me.comboFirmware.Location = New System.Drawing.Point(286, 13)
        Me.comboFirmware.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.comboFirmware.MaxDropDownItems = 4
        Me.comboFirmware.Name = "comboFirmware"
        Me.comboFirmware.Size = New System.Drawing.Size(163, 25)
        Me.comboFirmware.TabIndex = 7
        '
        'lblRevisionHistory
        '
        Me.lblRevisionHistory.AutoSize = True
        Me.lblRevisionHistory.Depth = 0
        Me.lblRevisionHistory.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblRevisionHistory.Location = New System.Drawing.Point(10, 46)
        Me.lblRevisionHistory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRevisionHistory.MouseState = MaterialSkin.MouseState.HOVER
        Me.lblRevisionHistory.Name = "lblRevisionHistory"
        Me.lblRevisionHistory.Size = New System.Drawing.Size(128, 19)
        Me.lblRevisionHistory.TabIndex = 11
        Me.lblRevisionHistory.Text = "lblRevisionHistory"
        '
        'txtHistory
        '
        Me.txtHistory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtHistory.Location = New System.Drawing.Point(9, 70)
        Me.txtHistory.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHistory.Name = "txtHistory"
        Me.txtHistory.Size = New System.Drawing.Size(348, 327)
        Me.txtHistory.TabIndex = 13
        Me.txtHistory.Text = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'tmrFirmwareUpdate
        '
        Me.tmrFirmwareUpdate.Interval = 5000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 1000
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'btnReadFromReader
        '
        Me.btnReadFromReader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnReadFromReader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnReadFromReader.BackColor = System.Drawing.Color.White
        Me.btnReadFromReader.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnReadFromReader.Depth = 0
        Me.btnReadFromReader.HighEmphasis = True
        Me.btnReadFromReader.Icon = Nothing
        Me.btnReadFromReader.Location = New System.Drawing.Point(162, 42)
        Me.btnReadFromReader.Margin = New System.Windows.Forms.Padding(7, 2, 7, 5)
        Me.btnReadFromReader.MaximumSize = New System.Drawing.Size(0, 30)
        Me.btnReadFromReader.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnReadFromReader.Name = "btnReadFromReader"
        Me.btnReadFromReader.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnReadFromReader.Size = New System.Drawing.Size(182, 30)
        Me.btnReadFromReader.TabIndex = 13
        Me.btnReadFromReader.Text = "btnReadFromReader"
        Me.ToolTip1.SetToolTip(Me.btnReadFromReader, "Password and Mifare encryption settings will not be loaded!")
        Me.btnReadFromReader.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnReadFromReader.UseAccentColor = False
        Me.btnReadFromReader.UseVisualStyleBackColor = False
        '
        'lblUSBReader
        '
        Me.lblUSBReader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUSBReader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUSBReader.Location = New System.Drawing.Point(563, 83)
        Me.lblUSBReader.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblUSBReader.Name = "lblUSBReader"
        Me.lblUSBReader.Size = New System.Drawing.Size(57, 48)
        Me.lblUSBReader.TabIndex = 29
        Me.lblUSBReader.Visible = False
        '
        'tlpConfiguration
        '
        Me.tlpConfiguration.BackColor = System.Drawing.Color.White
        Me.tlpConfiguration.ColumnCount = 3
        Me.tlpConfiguration.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 186.0!))
        Me.tlpConfiguration.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.tlpConfiguration.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 788.0!))
        Me.tlpConfiguration.Controls.Add(Me.lblChangeReaderConfigPassword, 0, 0)
        Me.tlpConfiguration.Controls.Add(Me.tlpChangePassword, 1, 0)
        Me.tlpConfiguration.Controls.Add(Me.lbl13MHz, 0, 1)
        Me.tlpConfiguration.Controls.Add(Me.flpMifare, 1, 1)
        Me.tlpConfiguration.Controls.Add(Me.lbl125KHz, 0, 2)
        Me.tlpConfiguration.Controls.Add(Me.flp125KHz, 1, 2)
        Me.tlpConfiguration.Controls.Add(Me.lblBLEPower, 0, 3)
        Me.tlpConfiguration.Controls.Add(Me.flpBLECommands, 1, 3)
        Me.tlpConfiguration.Controls.Add(Me.lblBacklight, 0, 4)
        Me.tlpConfiguration.Controls.Add(Me.lblBackColor, 1, 4)
        Me.tlpConfiguration.Controls.Add(Me.CheckBacklight, 2, 4)
        Me.tlpConfiguration.Controls.Add(Me.lblBlueText, 0, 5)
        Me.tlpConfiguration.Controls.Add(Me.lblBlue, 1, 5)
        Me.tlpConfiguration.Controls.Add(Me.TrackBarBlue, 2, 5)
        Me.tlpConfiguration.Controls.Add(Me.lblGreenText, 0, 6)
        Me.tlpConfiguration.Controls.Add(Me.lblGreen, 1, 6)
        Me.tlpConfiguration.Controls.Add(Me.TrackBarGreen, 2, 6)
        Me.tlpConfiguration.Controls.Add(Me.lblRedText, 0, 7)
        Me.tlpConfiguration.Controls.Add(Me.lblRed, 1, 7)
        Me.tlpConfiguration.Controls.Add(Me.TrackBarRed, 2, 7)
        Me.tlpConfiguration.Controls.Add(Me.lblBuzzerLevel, 0, 8)
        Me.tlpConfiguration.Controls.Add(Me.lblBuzzer, 1, 8)
        Me.tlpConfiguration.Controls.Add(Me.SliderBuzzer, 2, 8)
        Me.tlpConfiguration.Controls.Add(Me.lblBuzerEnable, 0, 9)
        Me.tlpConfiguration.Controls.Add(Me.CheckBoxBuzzer, 1, 9)
        Me.tlpConfiguration.Controls.Add(Me.lblPINLength, 0, 10)
        Me.tlpConfiguration.Controls.Add(Me.ComboBoxPINLength, 1, 10)
        Me.tlpConfiguration.Controls.Add(Me.flpConfigButtons, 0, 11)
        Me.tlpConfiguration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpConfiguration.Location = New System.Drawing.Point(0, 0)
        Me.tlpConfiguration.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpConfiguration.Name = "tlpConfiguration"
        Me.tlpConfiguration.RowCount = 12
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpConfiguration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 157.0!))
        Me.tlpConfiguration.Size = New System.Drawing.Size(1056, 579)
        Me.tlpConfiguration.TabIndex = 0
        '
        'lblChangeReaderConfigPassword
        '
        Me.lblChangeReaderConfigPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblChangeReaderConfigPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeReaderConfigPassword.Location = New System.Drawing.Point(0, 0)
        Me.lblChangeReaderConfigPassword.Margin = New System.Windows.Forms.Padding(0)
        Me.lblChangeReaderConfigPassword.Name = "lblChangeReaderConfigPassword"
        Me.lblChangeReaderConfigPassword.Size = New System.Drawing.Size(186, 50)
        Me.lblChangeReaderConfigPassword.TabIndex = 55
        Me.lblChangeReaderConfigPassword.Text = "lblChangeReaderConfigPassword"
        Me.lblChangeReaderConfigPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpChangePassword
        '
        Me.tlpChangePassword.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpChangePassword.ColumnCount = 5
        Me.tlpConfiguration.SetColumnSpan(Me.tlpChangePassword, 2)
        Me.tlpChangePassword.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tlpChangePassword.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 268.0!))
        Me.tlpChangePassword.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.tlpChangePassword.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.tlpChangePassword.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpChangePassword.Controls.Add(Me.lblConfirmNewPassword, 0, 1)
        Me.tlpChangePassword.Controls.Add(Me.CheckChangePassword, 0, 0)
        Me.tlpChangePassword.Controls.Add(Me.btnHideOldPassword, 3, 0)
        Me.tlpChangePassword.Controls.Add(Me.txtNewPassword, 2, 0)
        Me.tlpChangePassword.Controls.Add(Me.txtConfirmPassword, 2, 1)
        Me.tlpChangePassword.Controls.Add(Me.lblPasswordHelp, 4, 0)
        Me.tlpChangePassword.Controls.Add(Me.lblNewPassword, 1, 0)
        Me.tlpChangePassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpChangePassword.Location = New System.Drawing.Point(186, 0)
        Me.tlpChangePassword.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpChangePassword.Name = "tlpChangePassword"
        Me.tlpChangePassword.RowCount = 2
        Me.tlpChangePassword.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpChangePassword.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpChangePassword.Size = New System.Drawing.Size(870, 50)
        Me.tlpChangePassword.TabIndex = 52
        '
        'lblConfirmNewPassword
        '
        Me.lblConfirmNewPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConfirmNewPassword.Location = New System.Drawing.Point(41, 24)
        Me.lblConfirmNewPassword.Name = "lblConfirmNewPassword"
        Me.lblConfirmNewPassword.Size = New System.Drawing.Size(262, 26)
        Me.lblConfirmNewPassword.TabIndex = 57
        Me.lblConfirmNewPassword.Text = "lblConfirmNewPassword"
        Me.lblConfirmNewPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckChangePassword
        '
        Me.CheckChangePassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckChangePassword.AutoSize = True
        Me.CheckChangePassword.Depth = 0
        Me.CheckChangePassword.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.CheckChangePassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckChangePassword.Location = New System.Drawing.Point(0, 6)
        Me.CheckChangePassword.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckChangePassword.MouseLocation = New System.Drawing.Point(-1, -1)
        Me.CheckChangePassword.MouseState = MaterialSkin.MouseState.HOVER
        Me.CheckChangePassword.Name = "CheckChangePassword"
        Me.CheckChangePassword.ReadOnly = False
        Me.CheckChangePassword.Ripple = True
        Me.tlpChangePassword.SetRowSpan(Me.CheckChangePassword, 2)
        Me.CheckChangePassword.Size = New System.Drawing.Size(35, 37)
        Me.CheckChangePassword.TabIndex = 55
        Me.CheckChangePassword.UseVisualStyleBackColor = True
        '
        'btnHideOldPassword
        '
        Me.btnHideOldPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnHideOldPassword.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHideOldPassword.BackgroundImage = My.Resources.Resources.Show
        Me.btnHideOldPassword.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnHideOldPassword.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnHideOldPassword.FlatAppearance.BorderSize = 0
        Me.btnHideOldPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHideOldPassword.Location = New System.Drawing.Point(413, 6)
        Me.btnHideOldPassword.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHideOldPassword.Name = "btnHideOldPassword"
        Me.tlpChangePassword.SetRowSpan(Me.btnHideOldPassword, 2)
        Me.btnHideOldPassword.Size = New System.Drawing.Size(37, 37)
        Me.btnHideOldPassword.TabIndex = 38
        Me.btnHideOldPassword.Tag = "txtApplicationKey"
        Me.btnHideOldPassword.UseVisualStyleBackColor = True
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword.Location = New System.Drawing.Point(306, 0)
        Me.txtNewPassword.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNewPassword.MaxLength = 6
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(107, 26)
        Me.txtNewPassword.TabIndex = 3
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtConfirmPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfirmPassword.Location = New System.Drawing.Point(306, 24)
        Me.txtConfirmPassword.Margin = New System.Windows.Forms.Padding(0)
        Me.txtConfirmPassword.MaxLength = 6
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(107, 26)
        Me.txtConfirmPassword.TabIndex = 4
        '
        'lblPasswordHelp
        '
        Me.lblPasswordHelp.BackColor = System.Drawing.SystemColors.Info
        Me.lblPasswordHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPasswordHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPasswordHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasswordHelp.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblPasswordHelp.Location = New System.Drawing.Point(450, 0)
        Me.lblPasswordHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPasswordHelp.Name = "lblPasswordHelp"
        Me.tlpChangePassword.SetRowSpan(Me.lblPasswordHelp, 2)
        Me.lblPasswordHelp.Size = New System.Drawing.Size(420, 50)
        Me.lblPasswordHelp.TabIndex = 54
        Me.lblPasswordHelp.Text = "lblPasswordHelp"
        Me.lblPasswordHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNewPassword
        '
        Me.lblNewPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNewPassword.Location = New System.Drawing.Point(41, 0)
        Me.lblNewPassword.Name = "lblNewPassword"
        Me.lblNewPassword.Size = New System.Drawing.Size(262, 24)
        Me.lblNewPassword.TabIndex = 56
        Me.lblNewPassword.Text = "lblNewPassword"
        Me.lblNewPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl13MHz
        '
        Me.lbl13MHz.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl13MHz.AutoSize = True
        Me.lbl13MHz.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl13MHz.Location = New System.Drawing.Point(4, 55)
        Me.lbl13MHz.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl13MHz.Name = "lbl13MHz"
        Me.lbl13MHz.Size = New System.Drawing.Size(64, 16)
        Me.lbl13MHz.TabIndex = 56
        Me.lbl13MHz.Text = "lbl13MHz"
        Me.lbl13MHz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl125KHz
        '
        Me.lbl125KHz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl125KHz.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl125KHz.Location = New System.Drawing.Point(4, 77)
        Me.lbl125KHz.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl125KHz.Name = "lbl125KHz"
        Me.lbl125KHz.Size = New System.Drawing.Size(178, 35)
        Me.lbl125KHz.TabIndex = 57
        Me.lbl125KHz.Text = "lbl125KHz"
        Me.lbl125KHz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flp125KHz
        '
        Me.flp125KHz.AutoSize = True
        Me.flp125KHz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpConfiguration.SetColumnSpan(Me.flp125KHz, 2)
        Me.flp125KHz.Controls.Add(Me.ComboBox125KHz)
        Me.flp125KHz.Controls.Add(Me.lblBaseFrequency)
        Me.flp125KHz.Controls.Add(Me.ComboBoxEM400)
        Me.flp125KHz.Controls.Add(Me.Label37)
        Me.flp125KHz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flp125KHz.Location = New System.Drawing.Point(186, 77)
        Me.flp125KHz.Margin = New System.Windows.Forms.Padding(0)
        Me.flp125KHz.Name = "flp125KHz"
        Me.flp125KHz.Size = New System.Drawing.Size(870, 35)
        Me.flp125KHz.TabIndex = 27
        '
        'ComboBox125KHz
        '
        Me.ComboBox125KHz.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBox125KHz.DropDownHeight = 174
        Me.ComboBox125KHz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox125KHz.DropDownWidth = 121
        Me.ComboBox125KHz.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ComboBox125KHz.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboBox125KHz.FormattingEnabled = True
        Me.ComboBox125KHz.IntegralHeight = False
        Me.ComboBox125KHz.ItemHeight = 17
        Me.ComboBox125KHz.Items.AddRange(New Object() {"Disabled", "EM4100", "HID PROX compatible"})
        Me.ComboBox125KHz.Location = New System.Drawing.Point(4, 4)
        Me.ComboBox125KHz.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox125KHz.MaxDropDownItems = 4
        Me.ComboBox125KHz.Name = "ComboBox125KHz"
        Me.ComboBox125KHz.Size = New System.Drawing.Size(253, 25)
        Me.ComboBox125KHz.TabIndex = 29
        '
        'lblBaseFrequency
        '
        Me.lblBaseFrequency.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBaseFrequency.AutoSize = True
        Me.lblBaseFrequency.Depth = 0
        Me.lblBaseFrequency.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblBaseFrequency.Location = New System.Drawing.Point(265, 7)
        Me.lblBaseFrequency.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBaseFrequency.MouseState = MaterialSkin.MouseState.HOVER
        Me.lblBaseFrequency.Name = "lblBaseFrequency"
        Me.lblBaseFrequency.Size = New System.Drawing.Size(126, 19)
        Me.lblBaseFrequency.TabIndex = 27
        Me.lblBaseFrequency.Text = "lblBaseFrequency"
        '
        'lblBLEPower
        '
        Me.lblBLEPower.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBLEPower.AutoSize = True
        Me.lblBLEPower.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBLEPower.Location = New System.Drawing.Point(4, 129)
        Me.lblBLEPower.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBLEPower.Name = "lblBLEPower"
        Me.lblBLEPower.Size = New System.Drawing.Size(153, 16)
        Me.lblBLEPower.TabIndex = 58
        Me.lblBLEPower.Text = "Bluetooth power (dBm)"
        Me.lblBLEPower.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBLEPower.Visible = False
        '
        'flpBLECommands
        '
        Me.flpBLECommands.AutoSize = True
        Me.flpBLECommands.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpConfiguration.SetColumnSpan(Me.flpBLECommands, 2)
        Me.flpBLECommands.Controls.Add(Me.ComboBLE)
        Me.flpBLECommands.Controls.Add(Me.btnGetBLEConfig)
        Me.flpBLECommands.Controls.Add(Me.btnBLEFirmwareUpdate)
        Me.flpBLECommands.Controls.Add(Me.btnResetBle)
        Me.flpBLECommands.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpBLECommands.Location = New System.Drawing.Point(189, 115)
        Me.flpBLECommands.Name = "flpBLECommands"
        Me.flpBLECommands.Size = New System.Drawing.Size(864, 44)
        Me.flpBLECommands.TabIndex = 83
        '
        'ComboBLE
        '
        Me.ComboBLE.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBLE.FormattingEnabled = True
        Me.ComboBLE.Location = New System.Drawing.Point(3, 11)
        Me.ComboBLE.Name = "ComboBLE"
        Me.ComboBLE.Size = New System.Drawing.Size(180, 24)
        Me.ComboBLE.TabIndex = 67
        '
        'btnGetBLEConfig
        '
        Me.btnGetBLEConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnGetBLEConfig.BackColor = System.Drawing.Color.White
        Me.btnGetBLEConfig.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnGetBLEConfig.Depth = 0
        Me.btnGetBLEConfig.HighEmphasis = True
        Me.btnGetBLEConfig.Icon = Nothing
        Me.btnGetBLEConfig.Location = New System.Drawing.Point(191, 4)
        Me.btnGetBLEConfig.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnGetBLEConfig.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnGetBLEConfig.Name = "btnGetBLEConfig"
        Me.btnGetBLEConfig.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnGetBLEConfig.Size = New System.Drawing.Size(156, 36)
        Me.btnGetBLEConfig.TabIndex = 38
        Me.btnGetBLEConfig.Text = "btnGetBLEConfig"
        Me.btnGetBLEConfig.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnGetBLEConfig.UseAccentColor = False
        Me.btnGetBLEConfig.UseVisualStyleBackColor = False
        '
        'btnBLEFirmwareUpdate
        '
        Me.btnBLEFirmwareUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBLEFirmwareUpdate.BackColor = System.Drawing.Color.White
        Me.btnBLEFirmwareUpdate.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnBLEFirmwareUpdate.Depth = 0
        Me.btnBLEFirmwareUpdate.HighEmphasis = True
        Me.btnBLEFirmwareUpdate.Icon = Nothing
        Me.btnBLEFirmwareUpdate.Location = New System.Drawing.Point(357, 4)
        Me.btnBLEFirmwareUpdate.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnBLEFirmwareUpdate.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnBLEFirmwareUpdate.Name = "btnBLEFirmwareUpdate"
        Me.btnBLEFirmwareUpdate.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnBLEFirmwareUpdate.Size = New System.Drawing.Size(206, 36)
        Me.btnBLEFirmwareUpdate.TabIndex = 39
        Me.btnBLEFirmwareUpdate.Text = "btnBLEFirmwareUpdate"
        Me.btnBLEFirmwareUpdate.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnBLEFirmwareUpdate.UseAccentColor = False
        Me.btnBLEFirmwareUpdate.UseVisualStyleBackColor = False
        '
        'btnResetBle
        '
        Me.btnResetBle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnResetBle.BackColor = System.Drawing.Color.White
        Me.btnResetBle.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnResetBle.Depth = 0
        Me.btnResetBle.HighEmphasis = True
        Me.btnResetBle.Icon = Nothing
        Me.btnResetBle.Location = New System.Drawing.Point(573, 4)
        Me.btnResetBle.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnResetBle.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnResetBle.Name = "btnResetBle"
        Me.btnResetBle.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnResetBle.Size = New System.Drawing.Size(120, 36)
        Me.btnResetBle.TabIndex = 37
        Me.btnResetBle.Text = "btnResetBle"
        Me.btnResetBle.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnResetBle.UseAccentColor = False
        Me.btnResetBle.UseVisualStyleBackColor = False
        '
        'CheckBacklight
        '
        Me.CheckBacklight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBacklight.AutoSize = True
        Me.CheckBacklight.Checked = True
        Me.CheckBacklight.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBacklight.FlatAppearance.BorderSize = 10
        Me.CheckBacklight.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CheckBacklight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBacklight.Location = New System.Drawing.Point(271, 172)
        Me.CheckBacklight.Name = "CheckBacklight"
        Me.CheckBacklight.Size = New System.Drawing.Size(15, 14)
        Me.CheckBacklight.TabIndex = 77
        Me.CheckBacklight.UseVisualStyleBackColor = True
        '
        'lblBlueText
        '
        Me.lblBlueText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBlueText.AutoSize = True
        Me.lblBlueText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlueText.Location = New System.Drawing.Point(4, 208)
        Me.lblBlueText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBlueText.Name = "lblBlueText"
        Me.lblBlueText.Size = New System.Drawing.Size(79, 16)
        Me.lblBlueText.TabIndex = 79
        Me.lblBlueText.Text = "lblBlueText"
        Me.lblBlueText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBlue
        '
        Me.lblBlue.BackColor = System.Drawing.Color.Black
        Me.lblBlue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBlue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlue.ForeColor = System.Drawing.Color.White
        Me.lblBlue.Location = New System.Drawing.Point(196, 206)
        Me.lblBlue.Margin = New System.Windows.Forms.Padding(10)
        Me.lblBlue.Name = "lblBlue"
        Me.lblBlue.Size = New System.Drawing.Size(62, 20)
        Me.lblBlue.TabIndex = 80
        Me.lblBlue.Text = "74 %"
        Me.lblBlue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBarBlue
        '
        Me.TrackBarBlue.Depth = 0
        Me.TrackBarBlue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrackBarBlue.Location = New System.Drawing.Point(268, 196)
        Me.TrackBarBlue.Margin = New System.Windows.Forms.Padding(0, 0, 50, 0)
        Me.TrackBarBlue.MouseState = MaterialSkin.MouseState.HOVER
        Me.TrackBarBlue.Name = "TrackBarBlue"
        Me.TrackBarBlue.RangeMax = 50
        Me.TrackBarBlue.ShowText = False
        Me.TrackBarBlue.ShowValue = False
        Me.TrackBarBlue.Size = New System.Drawing.Size(631, 40)
        Me.TrackBarBlue.TabIndex = 81
        Me.TrackBarBlue.Text = ""
        Me.TrackBarBlue.Value = 37
        '
        'lblBuzzerLevel
        '
        Me.lblBuzzerLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBuzzerLevel.AutoSize = True
        Me.lblBuzzerLevel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuzzerLevel.Location = New System.Drawing.Point(4, 328)
        Me.lblBuzzerLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuzzerLevel.Name = "lblBuzzerLevel"
        Me.lblBuzzerLevel.Size = New System.Drawing.Size(102, 16)
        Me.lblBuzzerLevel.TabIndex = 62
        Me.lblBuzzerLevel.Text = "lblBuzzerLevel"
        Me.lblBuzzerLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuzzer
        '
        Me.lblBuzzer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblBuzzer.AutoSize = True
        Me.lblBuzzer.Depth = 0
        Me.lblBuzzer.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblBuzzer.Location = New System.Drawing.Point(205, 326)
        Me.lblBuzzer.Margin = New System.Windows.Forms.Padding(4)
        Me.lblBuzzer.MouseState = MaterialSkin.MouseState.HOVER
        Me.lblBuzzer.Name = "lblBuzzer"
        Me.lblBuzzer.Size = New System.Drawing.Size(44, 19)
        Me.lblBuzzer.TabIndex = 29
        Me.lblBuzzer.Text = "100 %"
        Me.lblBuzzer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuzerEnable
        '
        Me.lblBuzerEnable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBuzerEnable.AutoSize = True
        Me.lblBuzerEnable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuzerEnable.Location = New System.Drawing.Point(4, 358)
        Me.lblBuzerEnable.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuzerEnable.Name = "lblBuzerEnable"
        Me.lblBuzerEnable.Size = New System.Drawing.Size(104, 16)
        Me.lblBuzerEnable.TabIndex = 72
        Me.lblBuzerEnable.Text = "lblBuzerEnable"
        Me.lblBuzerEnable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxBuzzer
        '
        Me.CheckBoxBuzzer.AutoSize = True
        Me.CheckBoxBuzzer.Checked = True
        Me.CheckBoxBuzzer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBuzzer.Location = New System.Drawing.Point(189, 359)
        Me.CheckBoxBuzzer.Name = "CheckBoxBuzzer"
        Me.CheckBoxBuzzer.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxBuzzer.TabIndex = 78
        Me.CheckBoxBuzzer.UseVisualStyleBackColor = True
        '
        'lblPINLength
        '
        Me.lblPINLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPINLength.AutoSize = True
        Me.lblPINLength.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPINLength.Location = New System.Drawing.Point(4, 380)
        Me.lblPINLength.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPINLength.Name = "lblPINLength"
        Me.lblPINLength.Size = New System.Drawing.Size(89, 16)
        Me.lblPINLength.TabIndex = 75
        Me.lblPINLength.Text = "lblPINLength"
        '
        'ComboBoxPINLength
        '
        Me.ComboBoxPINLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tlpConfiguration.SetColumnSpan(Me.ComboBoxPINLength, 2)
        Me.ComboBoxPINLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPINLength.FormattingEnabled = True
        Me.ComboBoxPINLength.Location = New System.Drawing.Point(186, 377)
        Me.ComboBoxPINLength.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBoxPINLength.Name = "ComboBoxPINLength"
        Me.ComboBoxPINLength.Size = New System.Drawing.Size(268, 24)
        Me.ComboBoxPINLength.TabIndex = 74
        '
        'flpConfigButtons
        '
        Me.flpConfigButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpConfigButtons.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tlpConfiguration.SetColumnSpan(Me.flpConfigButtons, 3)
        Me.flpConfigButtons.Controls.Add(Me.btnExportConfig)
        Me.flpConfigButtons.Controls.Add(Me.btnImportConfig)
        Me.flpConfigButtons.Controls.Add(Me.ProgressBarConnect)
        Me.flpConfigButtons.Controls.Add(Me.btnSendConfig)
        Me.flpConfigButtons.Controls.Add(Me.btnReadFromReader)
        Me.flpConfigButtons.Controls.Add(Me.LabelDeviceInfo)
        Me.flpConfigButtons.Controls.Add(Me.btnCreateConfigCard)
        Me.flpConfigButtons.Controls.Add(Me.btnEraseConfigCard)
        Me.flpConfigButtons.Controls.Add(Me.lblUseDesfireCard)
        Me.flpConfigButtons.Controls.Add(Me.lblUSBReader)
        Me.flpConfigButtons.Controls.Add(Me.lblAboutDesktopReader)
        Me.flpConfigButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpConfigButtons.Location = New System.Drawing.Point(0, 404)
        Me.flpConfigButtons.Margin = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.flpConfigButtons.Name = "flpConfigButtons"
        Me.flpConfigButtons.Size = New System.Drawing.Size(1056, 171)
        Me.flpConfigButtons.TabIndex = 10
        '
        'btnExportConfig
        '
        Me.btnExportConfig.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnExportConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExportConfig.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnExportConfig.Depth = 0
        Me.btnExportConfig.HighEmphasis = True
        Me.btnExportConfig.Icon = Nothing
        Me.btnExportConfig.Location = New System.Drawing.Point(7, 2)
        Me.btnExportConfig.Margin = New System.Windows.Forms.Padding(7, 2, 7, 2)
        Me.btnExportConfig.MaximumSize = New System.Drawing.Size(0, 30)
        Me.btnExportConfig.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnExportConfig.Name = "btnExportConfig"
        Me.btnExportConfig.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnExportConfig.Size = New System.Drawing.Size(158, 30)
        Me.btnExportConfig.TabIndex = 32
        Me.btnExportConfig.Text = "btnExportConfig"
        Me.btnExportConfig.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnExportConfig.UseAccentColor = False
        Me.btnExportConfig.UseVisualStyleBackColor = False
        '
        'btnImportConfig
        '
        Me.btnImportConfig.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnImportConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnImportConfig.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnImportConfig.Depth = 0
        Me.btnImportConfig.HighEmphasis = True
        Me.btnImportConfig.Icon = Nothing
        Me.btnImportConfig.Location = New System.Drawing.Point(179, 2)
        Me.btnImportConfig.Margin = New System.Windows.Forms.Padding(7, 2, 7, 2)
        Me.btnImportConfig.MaximumSize = New System.Drawing.Size(0, 30)
        Me.btnImportConfig.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnImportConfig.Name = "btnImportConfig"
        Me.btnImportConfig.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnImportConfig.Size = New System.Drawing.Size(158, 30)
        Me.btnImportConfig.TabIndex = 33
        Me.btnImportConfig.Text = "btnImportConfig"
        Me.btnImportConfig.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnImportConfig.UseAccentColor = False
        Me.btnImportConfig.UseVisualStyleBackColor = False
        '
        'ProgressBarConnect
        '
        Me.ProgressBarConnect.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProgressBarConnect.Depth = 0
        Me.flpConfigButtons.SetFlowBreak(Me.ProgressBarConnect, True)
        Me.ProgressBarConnect.Location = New System.Drawing.Point(351, 17)
        Me.ProgressBarConnect.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.ProgressBarConnect.MouseState = MaterialSkin.MouseState.HOVER
        Me.ProgressBarConnect.Name = "ProgressBarConnect"
        Me.ProgressBarConnect.Size = New System.Drawing.Size(300, 5)
        Me.ProgressBarConnect.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarConnect.TabIndex = 10
        Me.ProgressBarConnect.Value = 100
        '
        'btnSendConfig
        '
        Me.btnSendConfig.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSendConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSendConfig.BackColor = System.Drawing.Color.White
        Me.btnSendConfig.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnSendConfig.Depth = 0
        Me.btnSendConfig.HighEmphasis = True
        Me.btnSendConfig.Icon = Nothing
        Me.btnSendConfig.Location = New System.Drawing.Point(7, 42)
        Me.btnSendConfig.Margin = New System.Windows.Forms.Padding(7, 2, 7, 5)
        Me.btnSendConfig.MaximumSize = New System.Drawing.Size(0, 30)
        Me.btnSendConfig.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnSendConfig.Name = "btnSendConfig"
        Me.btnSendConfig.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnSendConfig.Size = New System.Drawing.Size(141, 30)
        Me.btnSendConfig.TabIndex = 14
        Me.btnSendConfig.Text = "btnSendConfig"
        Me.btnSendConfig.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnSendConfig.UseAccentColor = False
        Me.btnSendConfig.UseVisualStyleBackColor = False
        '
        'LabelDeviceInfo
        '
        Me.LabelDeviceInfo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelDeviceInfo.AutoSize = True
        Me.LabelDeviceInfo.BackColor = System.Drawing.Color.Transparent
        Me.flpConfigButtons.SetFlowBreak(Me.LabelDeviceInfo, True)
        Me.LabelDeviceInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.LabelDeviceInfo.ForeColor = System.Drawing.Color.Black
        Me.LabelDeviceInfo.Location = New System.Drawing.Point(358, 49)
        Me.LabelDeviceInfo.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.LabelDeviceInfo.Name = "LabelDeviceInfo"
        Me.LabelDeviceInfo.Padding = New System.Windows.Forms.Padding(4)
        Me.LabelDeviceInfo.Size = New System.Drawing.Size(24, 25)
        Me.LabelDeviceInfo.TabIndex = 12
        Me.LabelDeviceInfo.Text = "0"
        Me.LabelDeviceInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCreateConfigCard
        '
        Me.btnCreateConfigCard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCreateConfigCard.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCreateConfigCard.BackColor = System.Drawing.Color.White
        Me.btnCreateConfigCard.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnCreateConfigCard.Depth = 0
        Me.btnCreateConfigCard.HighEmphasis = True
        Me.btnCreateConfigCard.Icon = Nothing
        Me.btnCreateConfigCard.Location = New System.Drawing.Point(7, 89)
        Me.btnCreateConfigCard.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.btnCreateConfigCard.MaximumSize = New System.Drawing.Size(0, 30)
        Me.btnCreateConfigCard.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnCreateConfigCard.Name = "btnCreateConfigCard"
        Me.btnCreateConfigCard.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnCreateConfigCard.Size = New System.Drawing.Size(196, 30)
        Me.btnCreateConfigCard.TabIndex = 15
        Me.btnCreateConfigCard.Text = "btnCreateConfigCard"
        Me.btnCreateConfigCard.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnCreateConfigCard.UseAccentColor = False
        Me.btnCreateConfigCard.UseVisualStyleBackColor = False
        '
        'btnEraseConfigCard
        '
        Me.btnEraseConfigCard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnEraseConfigCard.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnEraseConfigCard.BackColor = System.Drawing.Color.White
        Me.btnEraseConfigCard.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnEraseConfigCard.Depth = 0
        Me.btnEraseConfigCard.HighEmphasis = True
        Me.btnEraseConfigCard.Icon = Nothing
        Me.btnEraseConfigCard.Location = New System.Drawing.Point(217, 89)
        Me.btnEraseConfigCard.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.btnEraseConfigCard.MaximumSize = New System.Drawing.Size(0, 30)
        Me.btnEraseConfigCard.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnEraseConfigCard.Name = "btnEraseConfigCard"
        Me.btnEraseConfigCard.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnEraseConfigCard.Size = New System.Drawing.Size(186, 30)
        Me.btnEraseConfigCard.TabIndex = 32
        Me.btnEraseConfigCard.Text = "btnEraseConfigCard"
        Me.btnEraseConfigCard.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnEraseConfigCard.UseAccentColor = False
        Me.btnEraseConfigCard.UseVisualStyleBackColor = False
        '
        'lblUseDesfireCard
        '
        Me.lblUseDesfireCard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUseDesfireCard.AutoSize = True
        Me.lblUseDesfireCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblUseDesfireCard.Location = New System.Drawing.Point(415, 97)
        Me.lblUseDesfireCard.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblUseDesfireCard.Name = "lblUseDesfireCard"
        Me.lblUseDesfireCard.Size = New System.Drawing.Size(138, 20)
        Me.lblUseDesfireCard.TabIndex = 31
        Me.lblUseDesfireCard.Text = "lblUseDesfireCard"
        Me.lblUseDesfireCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblUseDesfireCard.Visible = False
        '
        'lblAboutDesktopReader
        '
        Me.lblAboutDesktopReader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAboutDesktopReader.AutoSize = True
        Me.lblAboutDesktopReader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblAboutDesktopReader.Location = New System.Drawing.Point(630, 97)
        Me.lblAboutDesktopReader.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblAboutDesktopReader.Name = "lblAboutDesktopReader"
        Me.lblAboutDesktopReader.Size = New System.Drawing.Size(57, 20)
        Me.lblAboutDesktopReader.TabIndex = 30
        Me.lblAboutDesktopReader.Text = "Label1"
        Me.lblAboutDesktopReader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAboutDesktopReader.Visible = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.FlowLayoutPanel2.Controls.Add(Me.lblSerialPort)
        Me.FlowLayoutPanel2.Controls.Add(Me.comboPorts)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblPassword)
        Me.FlowLayoutPanel2.Controls.Add(Me.txtPassword)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnConnectToDevice)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblConnectionStatus)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.ForeColor = System.Drawing.Color.Black
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 59)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(1064, 40)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'lblSerialPort
        '
        Me.lblSerialPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSerialPort.AutoSize = True
        Me.lblSerialPort.Location = New System.Drawing.Point(3, 12)
        Me.lblSerialPort.Name = "lblSerialPort"
        Me.lblSerialPort.Size = New System.Drawing.Size(80, 16)
        Me.lblSerialPort.TabIndex = 13
        Me.lblSerialPort.Text = "lblSerialPort"
        '
        'comboPorts
        '
        Me.comboPorts.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.comboPorts.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.comboPorts.DropDownHeight = 174
        Me.comboPorts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboPorts.DropDownWidth = 200
        Me.comboPorts.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.comboPorts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.comboPorts.FormattingEnabled = True
        Me.comboPorts.IntegralHeight = False
        Me.comboPorts.ItemHeight = 17
        Me.comboPorts.Location = New System.Drawing.Point(90, 7)
        Me.comboPorts.Margin = New System.Windows.Forms.Padding(4, 4, 10, 4)
        Me.comboPorts.MaxDropDownItems = 4
        Me.comboPorts.Name = "comboPorts"
        Me.comboPorts.Size = New System.Drawing.Size(131, 25)
        Me.comboPorts.Sorted = True
        Me.comboPorts.TabIndex = 5
        '
        'lblPassword
        '
        Me.lblPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(235, 12)
        Me.lblPassword.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(81, 16)
        Me.lblPassword.TabIndex = 12
        Me.lblPassword.Text = "lblPassword"
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPassword.Location = New System.Drawing.Point(324, 9)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4, 4, 10, 4)
        Me.txtPassword.MaxLength = 6
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(129, 22)
        Me.txtPassword.TabIndex = 7
        Me.txtPassword.Text = "000000"
        '
        'btnConnectToDevice
        '
        Me.btnConnectToDevice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnConnectToDevice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnConnectToDevice.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.[Default]
        Me.btnConnectToDevice.Depth = 0
        Me.btnConnectToDevice.HighEmphasis = True
        Me.btnConnectToDevice.Icon = Nothing
        Me.btnConnectToDevice.Location = New System.Drawing.Point(465, 2)
        Me.btnConnectToDevice.Margin = New System.Windows.Forms.Padding(2)
        Me.btnConnectToDevice.MaximumSize = New System.Drawing.Size(0, 30)
        Me.btnConnectToDevice.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnConnectToDevice.Name = "btnConnectToDevice"
        Me.btnConnectToDevice.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnConnectToDevice.Size = New System.Drawing.Size(187, 30)
        Me.btnConnectToDevice.TabIndex = 9
        Me.btnConnectToDevice.Text = "btnConnectToDevice"
        Me.btnConnectToDevice.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnConnectToDevice.UseAccentColor = False
        Me.btnConnectToDevice.UseVisualStyleBackColor = False
        '
        'lblConnectionStatus
        '
        Me.lblConnectionStatus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblConnectionStatus.AutoSize = True
        Me.lblConnectionStatus.BackColor = System.Drawing.Color.Red
        Me.lblConnectionStatus.ForeColor = System.Drawing.Color.White
        Me.lblConnectionStatus.Location = New System.Drawing.Point(657, 12)
        Me.lblConnectionStatus.Name = "lblConnectionStatus"
        Me.lblConnectionStatus.Size = New System.Drawing.Size(125, 16)
        Me.lblConnectionStatus.TabIndex = 14
        Me.lblConnectionStatus.Text = "lblConnectionStatus"
        '
        'MaterialTabSelector1
        '
        Me.MaterialTabSelector1.BaseTabControl = Me.TabDeviceConfiguration
        Me.MaterialTabSelector1.CharacterCasing = MaterialSkin.Controls.MaterialTabSelector.CustomCharacterCasing.Normal
        Me.MaterialTabSelector1.Depth = 0
        Me.MaterialTabSelector1.Dock = System.Windows.Forms.DockStyle.Top
        Me.MaterialTabSelector1.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.MaterialTabSelector1.Location = New System.Drawing.Point(0, 0)
        Me.MaterialTabSelector1.Margin = New System.Windows.Forms.Padding(0)
        Me.MaterialTabSelector1.MouseState = MaterialSkin.MouseState.HOVER
        Me.MaterialTabSelector1.Name = "MaterialTabSelector1"
        Me.MaterialTabSelector1.Size = New System.Drawing.Size(1064, 59)
        Me.MaterialTabSelector1.TabIndex = 0
        Me.MaterialTabSelector1.TabIndicatorHeight = 10
        Me.MaterialTabSelector1.Text = "MaterialTabSelector1"
        '
        'TabDeviceConfiguration
        '
        Me.TabDeviceConfiguration.Controls.Add(Me.tabConfiguration)
        Me.TabDeviceConfiguration.Controls.Add(Me.tabFirmwareUpdate)
        Me.TabDeviceConfiguration.Controls.Add(Me.TabPassword)
        Me.TabDeviceConfiguration.Depth = 0
        Me.TabDeviceConfiguration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabDeviceConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabDeviceConfiguration.Location = New System.Drawing.Point(0, 99)
        Me.TabDeviceConfiguration.Margin = New System.Windows.Forms.Padding(22)
        Me.TabDeviceConfiguration.MouseState = MaterialSkin.MouseState.HOVER
        Me.TabDeviceConfiguration.Multiline = True
        Me.TabDeviceConfiguration.Name = "TabDeviceConfiguration"
        Me.TabDeviceConfiguration.SelectedIndex = 0
        Me.TabDeviceConfiguration.Size = New System.Drawing.Size(1064, 608)
        Me.TabDeviceConfiguration.TabIndex = 11
        '
        'tabConfiguration
        '
        Me.tabConfiguration.BackColor = System.Drawing.Color.White
        Me.tabConfiguration.Controls.Add(Me.tlpConfiguration)
        Me.tabConfiguration.Location = New System.Drawing.Point(4, 25)
        Me.tabConfiguration.Margin = New System.Windows.Forms.Padding(0)
        Me.tabConfiguration.Name = "tabConfiguration"
        Me.tabConfiguration.Size = New System.Drawing.Size(1056, 579)
        Me.tabConfiguration.TabIndex = 0
        Me.tabConfiguration.Text = "tabConfiguration"
        '
        'frmGen2_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1064, 707)
        Me.Controls.Add(Me.TabDeviceConfiguration)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.MaterialTabSelector1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmGen2_Setup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmGen2_Setup"
        Me.flpMifare.ResumeLayout(False)
        Me.TabPassword.ResumeLayout(False)
        Me.TabPassword.PerformLayout()
        Me.tabFirmwareUpdate.ResumeLayout(False)
        Me.tabFirmwareUpdate.PerformLayout()
        Me.tlpConfiguration.ResumeLayout(False)
        Me.tlpConfiguration.PerformLayout()
        Me.tlpChangePassword.ResumeLayout(False)
        Me.tlpChangePassword.PerformLayout()
        Me.flp125KHz.ResumeLayout(False)
        Me.flp125KHz.PerformLayout()
        Me.flpBLECommands.ResumeLayout(False)
        Me.flpBLECommands.PerformLayout()
        Me.flpConfigButtons.ResumeLayout(False)
        Me.flpConfigButtons.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.TabDeviceConfiguration.ResumeLayout(False)
        Me.tabConfiguration.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
