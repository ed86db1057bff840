<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupPortalOnline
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupPortalOnline))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPortalName = New System.Windows.Forms.Label
        Me.txtIP1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtMask1 = New System.Windows.Forms.TextBox
        Me.txtDataPort = New System.Windows.Forms.TextBox
        Me.txtSetupPort = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtMAC1 = New System.Windows.Forms.TextBox
        Me.txtDMAC1 = New System.Windows.Forms.TextBox
        Me.txtMAC2 = New System.Windows.Forms.TextBox
        Me.txtMAC6 = New System.Windows.Forms.TextBox
        Me.txtMAC5 = New System.Windows.Forms.TextBox
        Me.txtMAC4 = New System.Windows.Forms.TextBox
        Me.txtMAC3 = New System.Windows.Forms.TextBox
        Me.txtDMAC6 = New System.Windows.Forms.TextBox
        Me.txtDMAC5 = New System.Windows.Forms.TextBox
        Me.txtDMAC4 = New System.Windows.Forms.TextBox
        Me.txtDMAC3 = New System.Windows.Forms.TextBox
        Me.txtDMAC2 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtIP4 = New System.Windows.Forms.TextBox
        Me.txtIP3 = New System.Windows.Forms.TextBox
        Me.txtIP2 = New System.Windows.Forms.TextBox
        Me.txtMask4 = New System.Windows.Forms.TextBox
        Me.txtMask3 = New System.Windows.Forms.TextBox
        Me.txtMask2 = New System.Windows.Forms.TextBox
        Me.txtGW2 = New System.Windows.Forms.TextBox
        Me.txtGW3 = New System.Windows.Forms.TextBox
        Me.txtGW4 = New System.Windows.Forms.TextBox
        Me.txtGW1 = New System.Windows.Forms.TextBox
        Me.txtDNS2 = New System.Windows.Forms.TextBox
        Me.txtDNS3 = New System.Windows.Forms.TextBox
        Me.txtDNS4 = New System.Windows.Forms.TextBox
        Me.txtDNS1 = New System.Windows.Forms.TextBox
        Me.txtDIP2 = New System.Windows.Forms.TextBox
        Me.txtDIP3 = New System.Windows.Forms.TextBox
        Me.txtDIP4 = New System.Windows.Forms.TextBox
        Me.txtDIP1 = New System.Windows.Forms.TextBox
        Me.btnSetup = New System.Windows.Forms.Button
        Me.txtVersion1 = New System.Windows.Forms.TextBox
        Me.txtVersion2 = New System.Windows.Forms.TextBox
        Me.chkDHCP = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cboxDedicated = New System.Windows.Forms.ComboBox
        Me.txtWebPort = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.chkEnableWeb = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Portal"
        '
        'lblPortalName
        '
        Me.lblPortalName.AutoSize = True
        Me.lblPortalName.Location = New System.Drawing.Point(206, 18)
        Me.lblPortalName.Name = "lblPortalName"
        Me.lblPortalName.Size = New System.Drawing.Size(61, 16)
        Me.lblPortalName.TabIndex = 1
        Me.lblPortalName.Text = "P_Name"
        '
        'txtIP1
        '
        Me.txtIP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP1.Location = New System.Drawing.Point(210, 41)
        Me.txtIP1.MaxLength = 3
        Me.txtIP1.Name = "txtIP1"
        Me.txtIP1.Size = New System.Drawing.Size(38, 20)
        Me.txtIP1.TabIndex = 0
        Me.txtIP1.Tag = "255"
        Me.txtIP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "IP"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 236)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Data port"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Mask"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Gateway"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 212)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "DNS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "MAC"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 16)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Setup port"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(25, 94)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Password"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(25, 258)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(105, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Dedicated client"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(25, 287)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 16)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Dedicated IP"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(25, 312)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 16)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Dedicated MAC"
        '
        'txtMask1
        '
        Me.txtMask1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMask1.Location = New System.Drawing.Point(210, 112)
        Me.txtMask1.MaxLength = 3
        Me.txtMask1.Name = "txtMask1"
        Me.txtMask1.Size = New System.Drawing.Size(38, 20)
        Me.txtMask1.TabIndex = 6
        Me.txtMask1.Tag = "255"
        Me.txtMask1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDataPort
        '
        Me.txtDataPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDataPort.Location = New System.Drawing.Point(210, 230)
        Me.txtDataPort.MaxLength = 5
        Me.txtDataPort.Name = "txtDataPort"
        Me.txtDataPort.Size = New System.Drawing.Size(70, 20)
        Me.txtDataPort.TabIndex = 24
        Me.txtDataPort.Tag = "65535"
        Me.txtDataPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSetupPort
        '
        Me.txtSetupPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSetupPort.Location = New System.Drawing.Point(210, 64)
        Me.txtSetupPort.MaxLength = 5
        Me.txtSetupPort.Name = "txtSetupPort"
        Me.txtSetupPort.Size = New System.Drawing.Size(70, 20)
        Me.txtSetupPort.TabIndex = 4
        Me.txtSetupPort.Tag = "65535"
        Me.txtSetupPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPassword.Location = New System.Drawing.Point(210, 88)
        Me.txtPassword.MaxLength = 8
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(134, 20)
        Me.txtPassword.TabIndex = 5
        Me.txtPassword.Tag = "99999999"
        Me.txtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMAC1
        '
        Me.txtMAC1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMAC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMAC1.Location = New System.Drawing.Point(209, 160)
        Me.txtMAC1.MaxLength = 2
        Me.txtMAC1.Name = "txtMAC1"
        Me.txtMAC1.Size = New System.Drawing.Size(27, 20)
        Me.txtMAC1.TabIndex = 14
        Me.txtMAC1.Tag = "0"
        Me.txtMAC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMAC1
        '
        Me.txtDMAC1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDMAC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDMAC1.Location = New System.Drawing.Point(210, 306)
        Me.txtDMAC1.MaxLength = 2
        Me.txtDMAC1.Name = "txtDMAC1"
        Me.txtDMAC1.Size = New System.Drawing.Size(27, 20)
        Me.txtDMAC1.TabIndex = 30
        Me.txtDMAC1.Tag = "0"
        Me.txtDMAC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMAC2
        '
        Me.txtMAC2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMAC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMAC2.Location = New System.Drawing.Point(242, 160)
        Me.txtMAC2.MaxLength = 2
        Me.txtMAC2.Name = "txtMAC2"
        Me.txtMAC2.Size = New System.Drawing.Size(27, 20)
        Me.txtMAC2.TabIndex = 15
        Me.txtMAC2.Tag = "0"
        Me.txtMAC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMAC6
        '
        Me.txtMAC6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMAC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMAC6.Location = New System.Drawing.Point(374, 160)
        Me.txtMAC6.MaxLength = 2
        Me.txtMAC6.Name = "txtMAC6"
        Me.txtMAC6.Size = New System.Drawing.Size(27, 20)
        Me.txtMAC6.TabIndex = 19
        Me.txtMAC6.Tag = "0"
        Me.txtMAC6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMAC5
        '
        Me.txtMAC5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMAC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMAC5.Location = New System.Drawing.Point(341, 160)
        Me.txtMAC5.MaxLength = 2
        Me.txtMAC5.Name = "txtMAC5"
        Me.txtMAC5.Size = New System.Drawing.Size(27, 20)
        Me.txtMAC5.TabIndex = 18
        Me.txtMAC5.Tag = "0"
        Me.txtMAC5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMAC4
        '
        Me.txtMAC4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMAC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMAC4.Location = New System.Drawing.Point(308, 160)
        Me.txtMAC4.MaxLength = 2
        Me.txtMAC4.Name = "txtMAC4"
        Me.txtMAC4.Size = New System.Drawing.Size(27, 20)
        Me.txtMAC4.TabIndex = 17
        Me.txtMAC4.Tag = "0"
        Me.txtMAC4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMAC3
        '
        Me.txtMAC3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMAC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMAC3.Location = New System.Drawing.Point(275, 160)
        Me.txtMAC3.MaxLength = 2
        Me.txtMAC3.Name = "txtMAC3"
        Me.txtMAC3.Size = New System.Drawing.Size(27, 20)
        Me.txtMAC3.TabIndex = 16
        Me.txtMAC3.Tag = "0"
        Me.txtMAC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMAC6
        '
        Me.txtDMAC6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDMAC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDMAC6.Location = New System.Drawing.Point(375, 306)
        Me.txtDMAC6.MaxLength = 2
        Me.txtDMAC6.Name = "txtDMAC6"
        Me.txtDMAC6.Size = New System.Drawing.Size(27, 20)
        Me.txtDMAC6.TabIndex = 35
        Me.txtDMAC6.Tag = "0"
        Me.txtDMAC6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMAC5
        '
        Me.txtDMAC5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDMAC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDMAC5.Location = New System.Drawing.Point(342, 306)
        Me.txtDMAC5.MaxLength = 2
        Me.txtDMAC5.Name = "txtDMAC5"
        Me.txtDMAC5.Size = New System.Drawing.Size(27, 20)
        Me.txtDMAC5.TabIndex = 34
        Me.txtDMAC5.Tag = "0"
        Me.txtDMAC5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMAC4
        '
        Me.txtDMAC4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDMAC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDMAC4.Location = New System.Drawing.Point(309, 306)
        Me.txtDMAC4.MaxLength = 2
        Me.txtDMAC4.Name = "txtDMAC4"
        Me.txtDMAC4.Size = New System.Drawing.Size(27, 20)
        Me.txtDMAC4.TabIndex = 33
        Me.txtDMAC4.Tag = "0"
        Me.txtDMAC4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMAC3
        '
        Me.txtDMAC3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDMAC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDMAC3.Location = New System.Drawing.Point(276, 306)
        Me.txtDMAC3.MaxLength = 2
        Me.txtDMAC3.Name = "txtDMAC3"
        Me.txtDMAC3.Size = New System.Drawing.Size(27, 20)
        Me.txtDMAC3.TabIndex = 32
        Me.txtDMAC3.Tag = "0"
        Me.txtDMAC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMAC2
        '
        Me.txtDMAC2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDMAC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDMAC2.Location = New System.Drawing.Point(243, 306)
        Me.txtDMAC2.MaxLength = 2
        Me.txtDMAC2.Name = "txtDMAC2"
        Me.txtDMAC2.Size = New System.Drawing.Size(27, 20)
        Me.txtDMAC2.TabIndex = 31
        Me.txtDMAC2.Tag = "0"
        Me.txtDMAC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(25, 396)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 16)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Version"
        '
        'txtIP4
        '
        Me.txtIP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP4.Location = New System.Drawing.Point(342, 41)
        Me.txtIP4.MaxLength = 3
        Me.txtIP4.Name = "txtIP4"
        Me.txtIP4.Size = New System.Drawing.Size(38, 20)
        Me.txtIP4.TabIndex = 3
        Me.txtIP4.Tag = "255"
        Me.txtIP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIP3
        '
        Me.txtIP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP3.Location = New System.Drawing.Point(298, 41)
        Me.txtIP3.MaxLength = 3
        Me.txtIP3.Name = "txtIP3"
        Me.txtIP3.Size = New System.Drawing.Size(38, 20)
        Me.txtIP3.TabIndex = 2
        Me.txtIP3.Tag = "255"
        Me.txtIP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIP2
        '
        Me.txtIP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIP2.Location = New System.Drawing.Point(254, 41)
        Me.txtIP2.MaxLength = 3
        Me.txtIP2.Name = "txtIP2"
        Me.txtIP2.Size = New System.Drawing.Size(38, 20)
        Me.txtIP2.TabIndex = 1
        Me.txtIP2.Tag = "255"
        Me.txtIP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMask4
        '
        Me.txtMask4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMask4.Location = New System.Drawing.Point(342, 112)
        Me.txtMask4.MaxLength = 3
        Me.txtMask4.Name = "txtMask4"
        Me.txtMask4.Size = New System.Drawing.Size(38, 20)
        Me.txtMask4.TabIndex = 9
        Me.txtMask4.Tag = "255"
        Me.txtMask4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMask3
        '
        Me.txtMask3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMask3.Location = New System.Drawing.Point(298, 112)
        Me.txtMask3.MaxLength = 3
        Me.txtMask3.Name = "txtMask3"
        Me.txtMask3.Size = New System.Drawing.Size(38, 20)
        Me.txtMask3.TabIndex = 8
        Me.txtMask3.Tag = "255"
        Me.txtMask3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMask2
        '
        Me.txtMask2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMask2.Location = New System.Drawing.Point(254, 112)
        Me.txtMask2.MaxLength = 3
        Me.txtMask2.Name = "txtMask2"
        Me.txtMask2.Size = New System.Drawing.Size(38, 20)
        Me.txtMask2.TabIndex = 7
        Me.txtMask2.Tag = "255"
        Me.txtMask2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGW2
        '
        Me.txtGW2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGW2.Location = New System.Drawing.Point(254, 136)
        Me.txtGW2.MaxLength = 3
        Me.txtGW2.Name = "txtGW2"
        Me.txtGW2.Size = New System.Drawing.Size(38, 20)
        Me.txtGW2.TabIndex = 11
        Me.txtGW2.Tag = "255"
        Me.txtGW2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGW3
        '
        Me.txtGW3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGW3.Location = New System.Drawing.Point(298, 136)
        Me.txtGW3.MaxLength = 3
        Me.txtGW3.Name = "txtGW3"
        Me.txtGW3.Size = New System.Drawing.Size(38, 20)
        Me.txtGW3.TabIndex = 12
        Me.txtGW3.Tag = "255"
        Me.txtGW3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGW4
        '
        Me.txtGW4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGW4.Location = New System.Drawing.Point(342, 136)
        Me.txtGW4.MaxLength = 3
        Me.txtGW4.Name = "txtGW4"
        Me.txtGW4.Size = New System.Drawing.Size(38, 20)
        Me.txtGW4.TabIndex = 13
        Me.txtGW4.Tag = "255"
        Me.txtGW4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGW1
        '
        Me.txtGW1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGW1.Location = New System.Drawing.Point(210, 136)
        Me.txtGW1.MaxLength = 3
        Me.txtGW1.Name = "txtGW1"
        Me.txtGW1.Size = New System.Drawing.Size(38, 20)
        Me.txtGW1.TabIndex = 10
        Me.txtGW1.Tag = "255"
        Me.txtGW1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDNS2
        '
        Me.txtDNS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDNS2.Location = New System.Drawing.Point(254, 206)
        Me.txtDNS2.MaxLength = 3
        Me.txtDNS2.Name = "txtDNS2"
        Me.txtDNS2.Size = New System.Drawing.Size(38, 20)
        Me.txtDNS2.TabIndex = 21
        Me.txtDNS2.Tag = "255"
        Me.txtDNS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDNS3
        '
        Me.txtDNS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDNS3.Location = New System.Drawing.Point(298, 206)
        Me.txtDNS3.MaxLength = 3
        Me.txtDNS3.Name = "txtDNS3"
        Me.txtDNS3.Size = New System.Drawing.Size(38, 20)
        Me.txtDNS3.TabIndex = 22
        Me.txtDNS3.Tag = "255"
        Me.txtDNS3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDNS4
        '
        Me.txtDNS4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDNS4.Location = New System.Drawing.Point(342, 206)
        Me.txtDNS4.MaxLength = 3
        Me.txtDNS4.Name = "txtDNS4"
        Me.txtDNS4.Size = New System.Drawing.Size(38, 20)
        Me.txtDNS4.TabIndex = 23
        Me.txtDNS4.Tag = "255"
        Me.txtDNS4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDNS1
        '
        Me.txtDNS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDNS1.Location = New System.Drawing.Point(210, 206)
        Me.txtDNS1.MaxLength = 3
        Me.txtDNS1.Name = "txtDNS1"
        Me.txtDNS1.Size = New System.Drawing.Size(38, 20)
        Me.txtDNS1.TabIndex = 20
        Me.txtDNS1.Tag = "255"
        Me.txtDNS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDIP2
        '
        Me.txtDIP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDIP2.Location = New System.Drawing.Point(254, 281)
        Me.txtDIP2.Name = "txtDIP2"
        Me.txtDIP2.Size = New System.Drawing.Size(38, 20)
        Me.txtDIP2.TabIndex = 27
        Me.txtDIP2.Tag = "255"
        Me.txtDIP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDIP3
        '
        Me.txtDIP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDIP3.Location = New System.Drawing.Point(298, 281)
        Me.txtDIP3.Name = "txtDIP3"
        Me.txtDIP3.Size = New System.Drawing.Size(38, 20)
        Me.txtDIP3.TabIndex = 28
        Me.txtDIP3.Tag = "255"
        Me.txtDIP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDIP4
        '
        Me.txtDIP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDIP4.Location = New System.Drawing.Point(342, 281)
        Me.txtDIP4.Name = "txtDIP4"
        Me.txtDIP4.Size = New System.Drawing.Size(38, 20)
        Me.txtDIP4.TabIndex = 29
        Me.txtDIP4.Tag = "255"
        Me.txtDIP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDIP1
        '
        Me.txtDIP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDIP1.Location = New System.Drawing.Point(210, 281)
        Me.txtDIP1.Name = "txtDIP1"
        Me.txtDIP1.Size = New System.Drawing.Size(38, 20)
        Me.txtDIP1.TabIndex = 26
        Me.txtDIP1.Tag = "255"
        Me.txtDIP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSetup
        '
        Me.btnSetup.Enabled = False
        Me.btnSetup.Location = New System.Drawing.Point(156, 439)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(116, 42)
        Me.btnSetup.TabIndex = 40
        Me.btnSetup.Text = "Send settings"
        Me.btnSetup.UseVisualStyleBackColor = True
        '
        'txtVersion1
        '
        Me.txtVersion1.Enabled = False
        Me.txtVersion1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVersion1.Location = New System.Drawing.Point(210, 390)
        Me.txtVersion1.Name = "txtVersion1"
        Me.txtVersion1.Size = New System.Drawing.Size(27, 20)
        Me.txtVersion1.TabIndex = 36
        Me.txtVersion1.Tag = "0"
        Me.txtVersion1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVersion2
        '
        Me.txtVersion2.Enabled = False
        Me.txtVersion2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVersion2.Location = New System.Drawing.Point(243, 390)
        Me.txtVersion2.Name = "txtVersion2"
        Me.txtVersion2.Size = New System.Drawing.Size(27, 20)
        Me.txtVersion2.TabIndex = 37
        Me.txtVersion2.Tag = "1"
        Me.txtVersion2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkDHCP
        '
        Me.chkDHCP.AutoSize = True
        Me.chkDHCP.Location = New System.Drawing.Point(210, 187)
        Me.chkDHCP.Name = "chkDHCP"
        Me.chkDHCP.Size = New System.Drawing.Size(15, 14)
        Me.chkDHCP.TabIndex = 38
        Me.chkDHCP.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(25, 185)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 16)
        Me.Label14.TabIndex = 62
        Me.Label14.Text = "DHCP Enable"
        '
        'cboxDedicated
        '
        Me.cboxDedicated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboxDedicated.FormattingEnabled = True
        Me.cboxDedicated.Location = New System.Drawing.Point(210, 255)
        Me.cboxDedicated.Name = "cboxDedicated"
        Me.cboxDedicated.Size = New System.Drawing.Size(192, 21)
        Me.cboxDedicated.TabIndex = 25
        '
        'txtWebPort
        '
        Me.txtWebPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtWebPort.Location = New System.Drawing.Point(209, 353)
        Me.txtWebPort.MaxLength = 5
        Me.txtWebPort.Name = "txtWebPort"
        Me.txtWebPort.Size = New System.Drawing.Size(70, 20)
        Me.txtWebPort.TabIndex = 64
        Me.txtWebPort.Tag = "65535"
        Me.txtWebPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 359)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 16)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "Web port"
        '
        'chkEnableWeb
        '
        Me.chkEnableWeb.AutoSize = True
        Me.chkEnableWeb.Location = New System.Drawing.Point(210, 336)
        Me.chkEnableWeb.Name = "chkEnableWeb"
        Me.chkEnableWeb.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableWeb.TabIndex = 65
        Me.chkEnableWeb.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(25, 334)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(133, 16)
        Me.Label16.TabIndex = 66
        Me.Label16.Text = "Enable web interface"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(27, 449)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmSetupPortalOnline
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 491)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.chkEnableWeb)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtWebPort)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cboxDedicated)
        Me.Controls.Add(Me.chkDHCP)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtVersion1)
        Me.Controls.Add(Me.txtVersion2)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.txtDIP2)
        Me.Controls.Add(Me.txtDIP3)
        Me.Controls.Add(Me.txtDIP4)
        Me.Controls.Add(Me.txtDIP1)
        Me.Controls.Add(Me.txtDNS2)
        Me.Controls.Add(Me.txtDNS3)
        Me.Controls.Add(Me.txtDNS4)
        Me.Controls.Add(Me.txtDNS1)
        Me.Controls.Add(Me.txtGW2)
        Me.Controls.Add(Me.txtGW3)
        Me.Controls.Add(Me.txtGW4)
        Me.Controls.Add(Me.txtGW1)
        Me.Controls.Add(Me.txtMask2)
        Me.Controls.Add(Me.txtMask3)
        Me.Controls.Add(Me.txtMask4)
        Me.Controls.Add(Me.txtIP2)
        Me.Controls.Add(Me.txtIP3)
        Me.Controls.Add(Me.txtIP4)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtDMAC2)
        Me.Controls.Add(Me.txtDMAC3)
        Me.Controls.Add(Me.txtDMAC4)
        Me.Controls.Add(Me.txtDMAC5)
        Me.Controls.Add(Me.txtDMAC6)
        Me.Controls.Add(Me.txtMAC3)
        Me.Controls.Add(Me.txtMAC4)
        Me.Controls.Add(Me.txtMAC5)
        Me.Controls.Add(Me.txtMAC6)
        Me.Controls.Add(Me.txtMAC2)
        Me.Controls.Add(Me.txtDMAC1)
        Me.Controls.Add(Me.txtMAC1)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtSetupPort)
        Me.Controls.Add(Me.txtDataPort)
        Me.Controls.Add(Me.txtMask1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtIP1)
        Me.Controls.Add(Me.lblPortalName)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetupPortalOnline"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup Portal"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPortalName As System.Windows.Forms.Label
    Friend WithEvents txtIP1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMask1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDataPort As System.Windows.Forms.TextBox
    Friend WithEvents txtSetupPort As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtMAC1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDMAC1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMAC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMAC6 As System.Windows.Forms.TextBox
    Friend WithEvents txtMAC5 As System.Windows.Forms.TextBox
    Friend WithEvents txtMAC4 As System.Windows.Forms.TextBox
    Friend WithEvents txtMAC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDMAC6 As System.Windows.Forms.TextBox
    Friend WithEvents txtDMAC5 As System.Windows.Forms.TextBox
    Friend WithEvents txtDMAC4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDMAC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDMAC2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtIP4 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP3 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMask4 As System.Windows.Forms.TextBox
    Friend WithEvents txtMask3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMask2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGW2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGW3 As System.Windows.Forms.TextBox
    Friend WithEvents txtGW4 As System.Windows.Forms.TextBox
    Friend WithEvents txtGW1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDNS2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDNS3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDNS4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDNS1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDIP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDIP3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDIP4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDIP1 As System.Windows.Forms.TextBox
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents txtVersion1 As System.Windows.Forms.TextBox
    Friend WithEvents txtVersion2 As System.Windows.Forms.TextBox
    Friend WithEvents chkDHCP As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboxDedicated As System.Windows.Forms.ComboBox
    Friend WithEvents txtWebPort As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkEnableWeb As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
