Partial Class frmServerSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.rbAccessDB = New System.Windows.Forms.RadioButton()
        Me.rbSQLDB = New System.Windows.Forms.RadioButton()
        Me.chbUserInstance = New System.Windows.Forms.CheckBox()
        Me.lblSQL_DBLocation = New System.Windows.Forms.Label()
        Me.btnTestConnection = New System.Windows.Forms.Button()
        Me.rbSQL_Server = New System.Windows.Forms.RadioButton()
        Me.rbNone = New System.Windows.Forms.RadioButton()
        Me.rbTrustedConnection = New System.Windows.Forms.RadioButton()
        Me.rbIntegratedSecurity = New System.Windows.Forms.RadioButton()
        Me.rbIntegratedSecuritySSPI = New System.Windows.Forms.RadioButton()
        Me.txtSQL_Password = New System.Windows.Forms.MaskedTextBox()
        Me.lblSQL_ConnectTimeoutSeconds = New System.Windows.Forms.Label()
        Me.txtSQL_ConnectTimeout = New System.Windows.Forms.TextBox()
        Me.lblSQL_ConnectTimeout = New System.Windows.Forms.Label()
        Me.txtSQL_User = New System.Windows.Forms.TextBox()
        Me.lblSQL_Password = New System.Windows.Forms.Label()
        Me.txtSQL_Port = New System.Windows.Forms.TextBox()
        Me.txtSQL_IPAddress = New System.Windows.Forms.TextBox()
        Me.lblSQL_User = New System.Windows.Forms.Label()
        Me.lblSQL_Port = New System.Windows.Forms.Label()
        Me.lblSQL_IPAddress = New System.Windows.Forms.Label()
        Me.rbSQL_Local = New System.Windows.Forms.RadioButton()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.gbDatabaseSetup = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpSQL = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.tlpSQL_Server = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.gbServer = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblEventsPort = New System.Windows.Forms.Label()
        Me.txtServerPort = New System.Windows.Forms.TextBox()
        Me.lblLargeDataPort = New System.Windows.Forms.Label()
        Me.txtServerPortLD = New System.Windows.Forms.TextBox()
        Me.lblStartServer_Example = New System.Windows.Forms.Label()
        Me.txtStartServer_Password = New System.Windows.Forms.TextBox()
        Me.lblStartServer_Password = New System.Windows.Forms.Label()
        Me.lblStartServer_Info = New System.Windows.Forms.Label()
        Me.lblStartServer_AccountExample = New System.Windows.Forms.Label()
        Me.txtStartServer_LogonAccount = New System.Windows.Forms.TextBox()
        Me.rbStartServerUnderOtherAccount = New System.Windows.Forms.RadioButton()
        Me.rbStartServerUnderLocalSystemAccount = New System.Windows.Forms.RadioButton()
        Me.lblRunningStopped = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tmrService = New System.Windows.Forms.Timer(Me.components)
        Me.cbMonth = New System.Windows.Forms.ComboBox()
        Me.btnMonthlyDB = New System.Windows.Forms.Button()
        Me.btnNSistemDB = New System.Windows.Forms.Button()
        Me.gbAccount = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRestoreBackup = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tlpForm = New System.Windows.Forms.TableLayoutPanel()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabServer = New System.Windows.Forms.TabPage()
        Me.tlpServer = New System.Windows.Forms.TableLayoutPanel()
        Me.TabDatabase = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.flpRepairDB = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabLicense = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblUSBLicense = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSoftware = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOptions = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtRegistrationName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRegistrationMail = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblExpiryDate = New System.Windows.Forms.Label()
        Me.btnCreateRegistrationFile = New System.Windows.Forms.Button()
        Me.btnSendLicense = New System.Windows.Forms.Button()
        Me.btnImportLicense = New System.Windows.Forms.Button()
        Me.txtLicenseMessage = New System.Windows.Forms.TextBox()
        Me.gbDatabaseSetup.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.tlpSQL.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.tlpSQL_Server.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.gbServer.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.gbAccount.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.tlpForm.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabServer.SuspendLayout()
        Me.tlpServer.SuspendLayout()
        Me.TabDatabase.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.flpRepairDB.SuspendLayout()
        Me.TabLicense.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbAccessDB
        '
        Me.rbAccessDB.AutoSize = True
        Me.rbAccessDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAccessDB.Location = New System.Drawing.Point(3, 3)
        Me.rbAccessDB.Name = "rbAccessDB"
        Me.rbAccessDB.Size = New System.Drawing.Size(79, 17)
        Me.rbAccessDB.TabIndex = 20
        Me.rbAccessDB.TabStop = True
        Me.rbAccessDB.Text = "MS Access"
        Me.rbAccessDB.UseVisualStyleBackColor = True
        '
        'rbSQLDB
        '
        Me.rbSQLDB.AutoSize = True
        Me.rbSQLDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSQLDB.Location = New System.Drawing.Point(88, 3)
        Me.rbSQLDB.Name = "rbSQLDB"
        Me.rbSQLDB.Size = New System.Drawing.Size(46, 17)
        Me.rbSQLDB.TabIndex = 21
        Me.rbSQLDB.TabStop = True
        Me.rbSQLDB.Text = "SQL"
        Me.rbSQLDB.UseVisualStyleBackColor = True
        '
        'chbUserInstance
        '
        Me.chbUserInstance.AutoSize = True
        Me.chbUserInstance.Location = New System.Drawing.Point(3, 83)
        Me.chbUserInstance.Name = "chbUserInstance"
        Me.chbUserInstance.Size = New System.Drawing.Size(105, 17)
        Me.chbUserInstance.TabIndex = 0
        Me.chbUserInstance.Text = "User Instance"
        Me.chbUserInstance.UseVisualStyleBackColor = True
        Me.chbUserInstance.Visible = False
        '
        'lblSQL_DBLocation
        '
        Me.lblSQL_DBLocation.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSQL_DBLocation.AutoSize = True
        Me.FlowLayoutPanel2.SetFlowBreak(Me.lblSQL_DBLocation, True)
        Me.lblSQL_DBLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQL_DBLocation.Location = New System.Drawing.Point(3, 0)
        Me.lblSQL_DBLocation.Name = "lblSQL_DBLocation"
        Me.lblSQL_DBLocation.Size = New System.Drawing.Size(209, 13)
        Me.lblSQL_DBLocation.TabIndex = 2
        Me.lblSQL_DBLocation.Text = "SQL Database engine and location:"
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTestConnection.AutoSize = True
        Me.btnTestConnection.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnTestConnection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTestConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTestConnection.Location = New System.Drawing.Point(127, 242)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.Size = New System.Drawing.Size(192, 32)
        Me.btnTestConnection.TabIndex = 5
        Me.btnTestConnection.Text = "Test SQL Connection"
        Me.btnTestConnection.UseVisualStyleBackColor = True
        '
        'rbSQL_Server
        '
        Me.rbSQL_Server.AutoSize = True
        Me.rbSQL_Server.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSQL_Server.Location = New System.Drawing.Point(3, 52)
        Me.rbSQL_Server.Name = "rbSQL_Server"
        Me.rbSQL_Server.Size = New System.Drawing.Size(117, 17)
        Me.rbSQL_Server.TabIndex = 23
        Me.rbSQL_Server.TabStop = True
        Me.rbSQL_Server.Text = "SQL custom setting"
        Me.rbSQL_Server.UseVisualStyleBackColor = True
        '
        'rbNone
        '
        Me.rbNone.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbNone.AutoSize = True
        Me.rbNone.Checked = True
        Me.rbNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNone.Location = New System.Drawing.Point(276, 30)
        Me.rbNone.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.rbNone.Name = "rbNone"
        Me.rbNone.Size = New System.Drawing.Size(51, 17)
        Me.rbNone.TabIndex = 13
        Me.rbNone.TabStop = True
        Me.rbNone.Text = "None"
        Me.rbNone.UseVisualStyleBackColor = True
        '
        'rbTrustedConnection
        '
        Me.rbTrustedConnection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbTrustedConnection.AutoSize = True
        Me.rbTrustedConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTrustedConnection.Location = New System.Drawing.Point(276, 108)
        Me.rbTrustedConnection.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.rbTrustedConnection.Name = "rbTrustedConnection"
        Me.rbTrustedConnection.Size = New System.Drawing.Size(118, 17)
        Me.rbTrustedConnection.TabIndex = 16
        Me.rbTrustedConnection.Text = "Trusted Connection"
        Me.rbTrustedConnection.UseVisualStyleBackColor = True
        '
        'rbIntegratedSecurity
        '
        Me.rbIntegratedSecurity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbIntegratedSecurity.AutoSize = True
        Me.rbIntegratedSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbIntegratedSecurity.Location = New System.Drawing.Point(276, 56)
        Me.rbIntegratedSecurity.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.rbIntegratedSecurity.Name = "rbIntegratedSecurity"
        Me.rbIntegratedSecurity.Size = New System.Drawing.Size(114, 17)
        Me.rbIntegratedSecurity.TabIndex = 14
        Me.rbIntegratedSecurity.Text = "Integrated Security"
        Me.rbIntegratedSecurity.UseVisualStyleBackColor = True
        '
        'rbIntegratedSecuritySSPI
        '
        Me.rbIntegratedSecuritySSPI.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbIntegratedSecuritySSPI.AutoSize = True
        Me.rbIntegratedSecuritySSPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbIntegratedSecuritySSPI.Location = New System.Drawing.Point(276, 82)
        Me.rbIntegratedSecuritySSPI.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.rbIntegratedSecuritySSPI.Name = "rbIntegratedSecuritySSPI"
        Me.rbIntegratedSecuritySSPI.Size = New System.Drawing.Size(141, 17)
        Me.rbIntegratedSecuritySSPI.TabIndex = 15
        Me.rbIntegratedSecuritySSPI.Text = "Integrated Security SSPI"
        Me.rbIntegratedSecuritySSPI.UseVisualStyleBackColor = True
        '
        'txtSQL_Password
        '
        Me.txtSQL_Password.Location = New System.Drawing.Point(153, 81)
        Me.txtSQL_Password.Name = "txtSQL_Password"
        Me.txtSQL_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSQL_Password.Size = New System.Drawing.Size(100, 20)
        Me.txtSQL_Password.TabIndex = 3
        '
        'lblSQL_ConnectTimeoutSeconds
        '
        Me.lblSQL_ConnectTimeoutSeconds.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSQL_ConnectTimeoutSeconds.AutoSize = True
        Me.lblSQL_ConnectTimeoutSeconds.Location = New System.Drawing.Point(276, 6)
        Me.lblSQL_ConnectTimeoutSeconds.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.lblSQL_ConnectTimeoutSeconds.Name = "lblSQL_ConnectTimeoutSeconds"
        Me.lblSQL_ConnectTimeoutSeconds.Size = New System.Drawing.Size(53, 13)
        Me.lblSQL_ConnectTimeoutSeconds.TabIndex = 12
        Me.lblSQL_ConnectTimeoutSeconds.Text = "Security"
        '
        'txtSQL_ConnectTimeout
        '
        Me.txtSQL_ConnectTimeout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSQL_ConnectTimeout.Location = New System.Drawing.Point(153, 107)
        Me.txtSQL_ConnectTimeout.Name = "txtSQL_ConnectTimeout"
        Me.txtSQL_ConnectTimeout.Size = New System.Drawing.Size(100, 20)
        Me.txtSQL_ConnectTimeout.TabIndex = 6
        Me.txtSQL_ConnectTimeout.Text = "30"
        '
        'lblSQL_ConnectTimeout
        '
        Me.lblSQL_ConnectTimeout.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSQL_ConnectTimeout.AutoSize = True
        Me.lblSQL_ConnectTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQL_ConnectTimeout.Location = New System.Drawing.Point(3, 110)
        Me.lblSQL_ConnectTimeout.Name = "lblSQL_ConnectTimeout"
        Me.lblSQL_ConnectTimeout.Size = New System.Drawing.Size(144, 13)
        Me.lblSQL_ConnectTimeout.TabIndex = 11
        Me.lblSQL_ConnectTimeout.Text = "Connect Timeout {seconds) :"
        '
        'txtSQL_User
        '
        Me.txtSQL_User.Location = New System.Drawing.Point(153, 55)
        Me.txtSQL_User.Name = "txtSQL_User"
        Me.txtSQL_User.Size = New System.Drawing.Size(100, 20)
        Me.txtSQL_User.TabIndex = 2
        '
        'lblSQL_Password
        '
        Me.lblSQL_Password.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSQL_Password.AutoSize = True
        Me.lblSQL_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQL_Password.Location = New System.Drawing.Point(3, 84)
        Me.lblSQL_Password.Name = "lblSQL_Password"
        Me.lblSQL_Password.Size = New System.Drawing.Size(84, 13)
        Me.lblSQL_Password.TabIndex = 10
        Me.lblSQL_Password.Text = "User Password :"
        '
        'txtSQL_Port
        '
        Me.txtSQL_Port.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSQL_Port.Location = New System.Drawing.Point(153, 29)
        Me.txtSQL_Port.Name = "txtSQL_Port"
        Me.txtSQL_Port.Size = New System.Drawing.Size(100, 20)
        Me.txtSQL_Port.TabIndex = 1
        Me.txtSQL_Port.Text = "1433"
        '
        'txtSQL_IPAddress
        '
        Me.txtSQL_IPAddress.Location = New System.Drawing.Point(153, 3)
        Me.txtSQL_IPAddress.Name = "txtSQL_IPAddress"
        Me.txtSQL_IPAddress.Size = New System.Drawing.Size(100, 20)
        Me.txtSQL_IPAddress.TabIndex = 0
        '
        'lblSQL_User
        '
        Me.lblSQL_User.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSQL_User.AutoSize = True
        Me.lblSQL_User.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQL_User.Location = New System.Drawing.Point(3, 58)
        Me.lblSQL_User.Name = "lblSQL_User"
        Me.lblSQL_User.Size = New System.Drawing.Size(49, 13)
        Me.lblSQL_User.TabIndex = 9
        Me.lblSQL_User.Text = "User ID :"
        '
        'lblSQL_Port
        '
        Me.lblSQL_Port.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSQL_Port.AutoSize = True
        Me.lblSQL_Port.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQL_Port.Location = New System.Drawing.Point(3, 32)
        Me.lblSQL_Port.Name = "lblSQL_Port"
        Me.lblSQL_Port.Size = New System.Drawing.Size(32, 13)
        Me.lblSQL_Port.TabIndex = 8
        Me.lblSQL_Port.Text = "Port :"
        '
        'lblSQL_IPAddress
        '
        Me.lblSQL_IPAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSQL_IPAddress.AutoSize = True
        Me.lblSQL_IPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQL_IPAddress.Location = New System.Drawing.Point(3, 6)
        Me.lblSQL_IPAddress.Name = "lblSQL_IPAddress"
        Me.lblSQL_IPAddress.Size = New System.Drawing.Size(128, 13)
        Me.lblSQL_IPAddress.TabIndex = 7
        Me.lblSQL_IPAddress.Text = "SQL Server's IP address :"
        '
        'rbSQL_Local
        '
        Me.rbSQL_Local.AutoSize = True
        Me.FlowLayoutPanel2.SetFlowBreak(Me.rbSQL_Local, True)
        Me.rbSQL_Local.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSQL_Local.Location = New System.Drawing.Point(3, 16)
        Me.rbSQL_Local.Name = "rbSQL_Local"
        Me.rbSQL_Local.Size = New System.Drawing.Size(392, 30)
        Me.rbSQL_Local.TabIndex = 22
        Me.rbSQL_Local.TabStop = True
        Me.rbSQL_Local.Text = "SQL Express (SQL database is in MELNEZO ""Database"" folder and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" & _
            " SQL admin account must be ""sa"" and SQL password must be ""saPassword"")"
        Me.rbSQL_Local.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(157, 308)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(133, 32)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save Settings"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'gbDatabaseSetup
        '
        Me.gbDatabaseSetup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbDatabaseSetup.Controls.Add(Me.TableLayoutPanel4)
        Me.gbDatabaseSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDatabaseSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbDatabaseSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDatabaseSetup.Location = New System.Drawing.Point(0, 252)
        Me.gbDatabaseSetup.Margin = New System.Windows.Forms.Padding(0)
        Me.gbDatabaseSetup.Name = "gbDatabaseSetup"
        Me.gbDatabaseSetup.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gbDatabaseSetup.Size = New System.Drawing.Size(447, 362)
        Me.gbDatabaseSetup.TabIndex = 24
        Me.gbDatabaseSetup.TabStop = False
        Me.gbDatabaseSetup.Text = "Select the Database type you want to use :"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.tlpSQL, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnSave, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 16)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(447, 346)
        Me.TableLayoutPanel4.TabIndex = 22
        '
        'tlpSQL
        '
        Me.tlpSQL.BackColor = System.Drawing.Color.Gainsboro
        Me.tlpSQL.ColumnCount = 1
        Me.tlpSQL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSQL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSQL.Controls.Add(Me.chbUserInstance, 0, 1)
        Me.tlpSQL.Controls.Add(Me.FlowLayoutPanel2, 0, 0)
        Me.tlpSQL.Controls.Add(Me.tlpSQL_Server, 0, 2)
        Me.tlpSQL.Controls.Add(Me.btnTestConnection, 0, 3)
        Me.tlpSQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSQL.Location = New System.Drawing.Point(0, 29)
        Me.tlpSQL.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpSQL.Name = "tlpSQL"
        Me.tlpSQL.RowCount = 4
        Me.tlpSQL.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSQL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tlpSQL.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSQL.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSQL.Size = New System.Drawing.Size(447, 274)
        Me.tlpSQL.TabIndex = 29
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel2.Controls.Add(Me.lblSQL_DBLocation)
        Me.FlowLayoutPanel2.Controls.Add(Me.rbSQL_Local)
        Me.FlowLayoutPanel2.Controls.Add(Me.rbSQL_Server)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(400, 74)
        Me.FlowLayoutPanel2.TabIndex = 3
        '
        'tlpSQL_Server
        '
        Me.tlpSQL_Server.AutoSize = True
        Me.tlpSQL_Server.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpSQL_Server.ColumnCount = 3
        Me.tlpSQL_Server.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpSQL_Server.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpSQL_Server.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 268.0!))
        Me.tlpSQL_Server.Controls.Add(Me.rbTrustedConnection, 2, 4)
        Me.tlpSQL_Server.Controls.Add(Me.rbNone, 2, 1)
        Me.tlpSQL_Server.Controls.Add(Me.rbIntegratedSecuritySSPI, 2, 3)
        Me.tlpSQL_Server.Controls.Add(Me.rbIntegratedSecurity, 2, 2)
        Me.tlpSQL_Server.Controls.Add(Me.lblSQL_IPAddress, 0, 0)
        Me.tlpSQL_Server.Controls.Add(Me.txtSQL_Password, 1, 3)
        Me.tlpSQL_Server.Controls.Add(Me.txtSQL_ConnectTimeout, 1, 4)
        Me.tlpSQL_Server.Controls.Add(Me.txtSQL_IPAddress, 1, 0)
        Me.tlpSQL_Server.Controls.Add(Me.lblSQL_ConnectTimeout, 0, 4)
        Me.tlpSQL_Server.Controls.Add(Me.lblSQL_Port, 0, 1)
        Me.tlpSQL_Server.Controls.Add(Me.txtSQL_Port, 1, 1)
        Me.tlpSQL_Server.Controls.Add(Me.lblSQL_User, 0, 2)
        Me.tlpSQL_Server.Controls.Add(Me.lblSQL_Password, 0, 3)
        Me.tlpSQL_Server.Controls.Add(Me.txtSQL_User, 1, 2)
        Me.tlpSQL_Server.Controls.Add(Me.lblSQL_ConnectTimeoutSeconds, 2, 0)
        Me.tlpSQL_Server.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpSQL_Server.Location = New System.Drawing.Point(3, 106)
        Me.tlpSQL_Server.Name = "tlpSQL_Server"
        Me.tlpSQL_Server.RowCount = 5
        Me.tlpSQL_Server.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSQL_Server.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSQL_Server.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSQL_Server.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSQL_Server.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpSQL_Server.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSQL_Server.Size = New System.Drawing.Size(441, 130)
        Me.tlpSQL_Server.TabIndex = 6
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.rbAccessDB)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbSQLDB)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(137, 23)
        Me.FlowLayoutPanel1.TabIndex = 22
        '
        'gbServer
        '
        Me.gbServer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbServer.BackColor = System.Drawing.SystemColors.Control
        Me.gbServer.Controls.Add(Me.TableLayoutPanel2)
        Me.gbServer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbServer.Location = New System.Drawing.Point(3, 3)
        Me.gbServer.Name = "gbServer"
        Me.gbServer.Size = New System.Drawing.Size(441, 116)
        Me.gbServer.TabIndex = 25
        Me.gbServer.TabStop = False
        Me.gbServer.Text = "Server"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnRemove, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnStop, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnStart, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(435, 97)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'btnRemove
        '
        Me.btnRemove.AutoSize = True
        Me.btnRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRemove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.Red
        Me.btnRemove.Location = New System.Drawing.Point(331, 3)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(101, 91)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "Remove Server "
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.AutoSize = True
        Me.btnStop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStop.ForeColor = System.Drawing.Color.Red
        Me.btnStop.Location = New System.Drawing.Point(224, 3)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(101, 91)
        Me.btnStop.TabIndex = 1
        Me.btnStop.Text = "Stop Server"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.AutoSize = True
        Me.btnStart.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart.ForeColor = System.Drawing.Color.Green
        Me.btnStart.Location = New System.Drawing.Point(117, 3)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(101, 91)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "Start Server"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel3.Controls.Add(Me.lblEventsPort)
        Me.FlowLayoutPanel3.Controls.Add(Me.txtServerPort)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblLargeDataPort)
        Me.FlowLayoutPanel3.Controls.Add(Me.txtServerPortLD)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(108, 91)
        Me.FlowLayoutPanel3.TabIndex = 9
        '
        'lblEventsPort
        '
        Me.lblEventsPort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEventsPort.AutoSize = True
        Me.lblEventsPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventsPort.Location = New System.Drawing.Point(3, 0)
        Me.lblEventsPort.Name = "lblEventsPort"
        Me.lblEventsPort.Size = New System.Drawing.Size(62, 13)
        Me.lblEventsPort.TabIndex = 5
        Me.lblEventsPort.Text = "Events Port"
        '
        'txtServerPort
        '
        Me.txtServerPort.Location = New System.Drawing.Point(3, 16)
        Me.txtServerPort.Name = "txtServerPort"
        Me.txtServerPort.Size = New System.Drawing.Size(100, 20)
        Me.txtServerPort.TabIndex = 6
        '
        'lblLargeDataPort
        '
        Me.lblLargeDataPort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLargeDataPort.AutoSize = True
        Me.lblLargeDataPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLargeDataPort.Location = New System.Drawing.Point(3, 39)
        Me.lblLargeDataPort.Name = "lblLargeDataPort"
        Me.lblLargeDataPort.Size = New System.Drawing.Size(82, 13)
        Me.lblLargeDataPort.TabIndex = 7
        Me.lblLargeDataPort.Text = "Large Data Port"
        '
        'txtServerPortLD
        '
        Me.txtServerPortLD.Location = New System.Drawing.Point(3, 55)
        Me.txtServerPortLD.Name = "txtServerPortLD"
        Me.txtServerPortLD.Size = New System.Drawing.Size(100, 20)
        Me.txtServerPortLD.TabIndex = 8
        '
        'lblStartServer_Example
        '
        Me.lblStartServer_Example.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStartServer_Example.AutoSize = True
        Me.lblStartServer_Example.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartServer_Example.Location = New System.Drawing.Point(313, 33)
        Me.lblStartServer_Example.Name = "lblStartServer_Example"
        Me.lblStartServer_Example.Size = New System.Drawing.Size(125, 13)
        Me.lblStartServer_Example.TabIndex = 16
        Me.lblStartServer_Example.Text = "example: Computer\John"
        '
        'txtStartServer_Password
        '
        Me.txtStartServer_Password.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStartServer_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartServer_Password.Location = New System.Drawing.Point(222, 75)
        Me.txtStartServer_Password.Name = "txtStartServer_Password"
        Me.txtStartServer_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtStartServer_Password.Size = New System.Drawing.Size(216, 20)
        Me.txtStartServer_Password.TabIndex = 15
        '
        'lblStartServer_Password
        '
        Me.lblStartServer_Password.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStartServer_Password.AutoSize = True
        Me.lblStartServer_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartServer_Password.Location = New System.Drawing.Point(3, 78)
        Me.lblStartServer_Password.Name = "lblStartServer_Password"
        Me.lblStartServer_Password.Size = New System.Drawing.Size(53, 13)
        Me.lblStartServer_Password.TabIndex = 14
        Me.lblStartServer_Password.Text = "Password"
        '
        'lblStartServer_Info
        '
        Me.lblStartServer_Info.AutoSize = True
        Me.lblStartServer_Info.BackColor = System.Drawing.SystemColors.Info
        Me.TableLayoutPanel3.SetColumnSpan(Me.lblStartServer_Info, 2)
        Me.lblStartServer_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStartServer_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartServer_Info.Location = New System.Drawing.Point(3, 98)
        Me.lblStartServer_Info.Name = "lblStartServer_Info"
        Me.lblStartServer_Info.Size = New System.Drawing.Size(435, 13)
        Me.lblStartServer_Info.TabIndex = 13
        Me.lblStartServer_Info.Text = "Start the server under administrator account if using automatic evacuation report" & _
    " printing!"
        '
        'lblStartServer_AccountExample
        '
        Me.lblStartServer_AccountExample.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStartServer_AccountExample.AutoSize = True
        Me.lblStartServer_AccountExample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartServer_AccountExample.Location = New System.Drawing.Point(3, 52)
        Me.lblStartServer_AccountExample.Name = "lblStartServer_AccountExample"
        Me.lblStartServer_AccountExample.Size = New System.Drawing.Size(188, 13)
        Me.lblStartServer_AccountExample.TabIndex = 12
        Me.lblStartServer_AccountExample.Text = "Computer (Domain) name \ User name"
        '
        'txtStartServer_LogonAccount
        '
        Me.txtStartServer_LogonAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStartServer_LogonAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartServer_LogonAccount.Location = New System.Drawing.Point(222, 49)
        Me.txtStartServer_LogonAccount.Name = "txtStartServer_LogonAccount"
        Me.txtStartServer_LogonAccount.Size = New System.Drawing.Size(216, 20)
        Me.txtStartServer_LogonAccount.TabIndex = 11
        '
        'rbStartServerUnderOtherAccount
        '
        Me.rbStartServerUnderOtherAccount.AutoSize = True
        Me.rbStartServerUnderOtherAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStartServerUnderOtherAccount.Location = New System.Drawing.Point(3, 26)
        Me.rbStartServerUnderOtherAccount.Name = "rbStartServerUnderOtherAccount"
        Me.rbStartServerUnderOtherAccount.Size = New System.Drawing.Size(213, 17)
        Me.rbStartServerUnderOtherAccount.TabIndex = 10
        Me.rbStartServerUnderOtherAccount.TabStop = True
        Me.rbStartServerUnderOtherAccount.Text = "Start server under the following account"
        Me.rbStartServerUnderOtherAccount.UseVisualStyleBackColor = True
        '
        'rbStartServerUnderLocalSystemAccount
        '
        Me.rbStartServerUnderLocalSystemAccount.AutoSize = True
        Me.rbStartServerUnderLocalSystemAccount.Checked = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.rbStartServerUnderLocalSystemAccount, 2)
        Me.rbStartServerUnderLocalSystemAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStartServerUnderLocalSystemAccount.Location = New System.Drawing.Point(3, 3)
        Me.rbStartServerUnderLocalSystemAccount.Name = "rbStartServerUnderLocalSystemAccount"
        Me.rbStartServerUnderLocalSystemAccount.Size = New System.Drawing.Size(246, 17)
        Me.rbStartServerUnderLocalSystemAccount.TabIndex = 9
        Me.rbStartServerUnderLocalSystemAccount.TabStop = True
        Me.rbStartServerUnderLocalSystemAccount.Text = "Start server under default local system account"
        Me.rbStartServerUnderLocalSystemAccount.UseVisualStyleBackColor = True
        '
        'lblRunningStopped
        '
        Me.lblRunningStopped.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRunningStopped.AutoSize = True
        Me.lblRunningStopped.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRunningStopped.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRunningStopped.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRunningStopped.Location = New System.Drawing.Point(189, 0)
        Me.lblRunningStopped.Name = "lblRunningStopped"
        Me.lblRunningStopped.Size = New System.Drawing.Size(68, 18)
        Me.lblRunningStopped.TabIndex = 4
        Me.lblRunningStopped.Text = "Stopped"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(3, 1)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(180, 16)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.Text = "Server windows service state"
        '
        'tmrService
        '
        Me.tmrService.Interval = 10000
        '
        'cbMonth
        '
        Me.cbMonth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonth.FormattingEnabled = True
        Me.cbMonth.Location = New System.Drawing.Point(223, 59)
        Me.cbMonth.Name = "cbMonth"
        Me.cbMonth.Size = New System.Drawing.Size(139, 21)
        Me.cbMonth.TabIndex = 2
        '
        'btnMonthlyDB
        '
        Me.btnMonthlyDB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnMonthlyDB.AutoSize = True
        Me.btnMonthlyDB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnMonthlyDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMonthlyDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonthlyDB.Location = New System.Drawing.Point(6, 57)
        Me.btnMonthlyDB.Name = "btnMonthlyDB"
        Me.btnMonthlyDB.Size = New System.Drawing.Size(211, 25)
        Me.btnMonthlyDB.TabIndex = 1
        Me.btnMonthlyDB.Text = "Repair events database for month"
        Me.btnMonthlyDB.UseVisualStyleBackColor = True
        '
        'btnNSistemDB
        '
        Me.btnNSistemDB.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnNSistemDB.AutoSize = True
        Me.btnNSistemDB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNSistemDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.flpRepairDB.SetFlowBreak(Me.btnNSistemDB, True)
        Me.btnNSistemDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNSistemDB.Location = New System.Drawing.Point(6, 26)
        Me.btnNSistemDB.Name = "btnNSistemDB"
        Me.btnNSistemDB.Size = New System.Drawing.Size(191, 25)
        Me.btnNSistemDB.TabIndex = 0
        Me.btnNSistemDB.Text = "Repair Sistem (main) database"
        Me.btnNSistemDB.UseVisualStyleBackColor = True
        '
        'gbAccount
        '
        Me.gbAccount.Controls.Add(Me.TableLayoutPanel3)
        Me.gbAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAccount.Location = New System.Drawing.Point(0, 122)
        Me.gbAccount.Margin = New System.Windows.Forms.Padding(0)
        Me.gbAccount.Name = "gbAccount"
        Me.gbAccount.Size = New System.Drawing.Size(447, 130)
        Me.gbAccount.TabIndex = 17
        Me.gbAccount.TabStop = False
        Me.gbAccount.Text = "Server logon account"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.rbStartServerUnderLocalSystemAccount, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblStartServer_Example, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.rbStartServerUnderOtherAccount, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblStartServer_Info, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtStartServer_Password, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblStartServer_AccountExample, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblStartServer_Password, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtStartServer_LogonAccount, 1, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(441, 111)
        Me.TableLayoutPanel3.TabIndex = 17
        '
        'btnRestoreBackup
        '
        Me.btnRestoreBackup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRestoreBackup.AutoSize = True
        Me.btnRestoreBackup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRestoreBackup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRestoreBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestoreBackup.Location = New System.Drawing.Point(115, 350)
        Me.btnRestoreBackup.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRestoreBackup.Name = "btnRestoreBackup"
        Me.btnRestoreBackup.Size = New System.Drawing.Size(217, 25)
        Me.btnRestoreBackup.TabIndex = 27
        Me.btnRestoreBackup.Text = "Restore Database from Backup file"
        Me.btnRestoreBackup.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.flpRepairDB.SetFlowBreak(Me.Label1, True)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(309, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Compact and repair database (Access database only)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpForm
        '
        Me.tlpForm.ColumnCount = 2
        Me.tlpForm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpForm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpForm.Controls.Add(Me.lblStatus, 0, 0)
        Me.tlpForm.Controls.Add(Me.lblRunningStopped, 1, 0)
        Me.tlpForm.Controls.Add(Me.tabMain, 0, 1)
        Me.tlpForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpForm.Location = New System.Drawing.Point(0, 0)
        Me.tlpForm.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpForm.Name = "tlpForm"
        Me.tlpForm.RowCount = 2
        Me.tlpForm.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpForm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpForm.Size = New System.Drawing.Size(461, 664)
        Me.tlpForm.TabIndex = 29
        '
        'tabMain
        '
        Me.tlpForm.SetColumnSpan(Me.tabMain, 2)
        Me.tabMain.Controls.Add(Me.tabServer)
        Me.tabMain.Controls.Add(Me.TabDatabase)
        Me.tabMain.Controls.Add(Me.TabLicense)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 18)
        Me.tabMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(461, 646)
        Me.tabMain.TabIndex = 5
        '
        'tabServer
        '
        Me.tabServer.AutoScroll = True
        Me.tabServer.Controls.Add(Me.tlpServer)
        Me.tabServer.Location = New System.Drawing.Point(4, 22)
        Me.tabServer.Name = "tabServer"
        Me.tabServer.Padding = New System.Windows.Forms.Padding(3)
        Me.tabServer.Size = New System.Drawing.Size(453, 620)
        Me.tabServer.TabIndex = 0
        Me.tabServer.Text = "Server"
        Me.tabServer.UseVisualStyleBackColor = True
        '
        'tlpServer
        '
        Me.tlpServer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpServer.ColumnCount = 1
        Me.tlpServer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpServer.Controls.Add(Me.gbServer, 0, 0)
        Me.tlpServer.Controls.Add(Me.gbAccount, 0, 1)
        Me.tlpServer.Controls.Add(Me.gbDatabaseSetup, 0, 2)
        Me.tlpServer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpServer.Location = New System.Drawing.Point(3, 3)
        Me.tlpServer.Name = "tlpServer"
        Me.tlpServer.RowCount = 3
        Me.tlpServer.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpServer.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpServer.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpServer.Size = New System.Drawing.Size(447, 614)
        Me.tlpServer.TabIndex = 0
        '
        'TabDatabase
        '
        Me.TabDatabase.Controls.Add(Me.TableLayoutPanel5)
        Me.TabDatabase.Location = New System.Drawing.Point(4, 22)
        Me.TabDatabase.Name = "TabDatabase"
        Me.TabDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDatabase.Size = New System.Drawing.Size(453, 616)
        Me.TabDatabase.TabIndex = 1
        Me.TabDatabase.Text = "Database"
        Me.TabDatabase.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnRestoreBackup, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.flpRepairDB, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(447, 610)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkRed
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(3)
        Me.Label2.Size = New System.Drawing.Size(441, 22)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Stop the server to enable database management !"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flpRepairDB
        '
        Me.flpRepairDB.AutoSize = True
        Me.flpRepairDB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpRepairDB.Controls.Add(Me.Label1)
        Me.flpRepairDB.Controls.Add(Me.btnNSistemDB)
        Me.flpRepairDB.Controls.Add(Me.btnMonthlyDB)
        Me.flpRepairDB.Controls.Add(Me.cbMonth)
        Me.flpRepairDB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpRepairDB.Location = New System.Drawing.Point(3, 25)
        Me.flpRepairDB.Name = "flpRepairDB"
        Me.flpRepairDB.Padding = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.flpRepairDB.Size = New System.Drawing.Size(441, 88)
        Me.flpRepairDB.TabIndex = 0
        '
        'TabLicense
        '
        Me.TabLicense.Controls.Add(Me.TableLayoutPanel1)
        Me.TabLicense.Location = New System.Drawing.Point(4, 22)
        Me.TabLicense.Name = "TabLicense"
        Me.TabLicense.Size = New System.Drawing.Size(453, 616)
        Me.TabLicense.TabIndex = 2
        Me.TabLicense.Text = "License"
        Me.TabLicense.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLicenseMessage, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(453, 616)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoSize = True
        Me.FlowLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel4.Controls.Add(Me.Label9)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblUSBLicense)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label11)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtSoftware)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtCompany)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label5)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtOptions)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtSerial)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label7)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtRegistrationName)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label8)
        Me.FlowLayoutPanel4.Controls.Add(Me.txtRegistrationMail)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label10)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblExpiryDate)
        Me.FlowLayoutPanel4.Controls.Add(Me.btnCreateRegistrationFile)
        Me.FlowLayoutPanel4.Controls.Add(Me.btnSendLicense)
        Me.FlowLayoutPanel4.Controls.Add(Me.btnImportLicense)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(453, 307)
        Me.FlowLayoutPanel4.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.FlowLayoutPanel4.SetFlowBreak(Me.Label9, True)
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 20)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "USB key license:"
        '
        'lblUSBLicense
        '
        Me.lblUSBLicense.AutoSize = True
        Me.FlowLayoutPanel4.SetFlowBreak(Me.lblUSBLicense, True)
        Me.lblUSBLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUSBLicense.Location = New System.Drawing.Point(3, 36)
        Me.lblUSBLicense.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblUSBLicense.Name = "lblUSBLicense"
        Me.lblUSBLicense.Size = New System.Drawing.Size(96, 16)
        Me.lblUSBLicense.TabIndex = 14
        Me.lblUSBLicense.Text = "lblUSBLicense"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.FlowLayoutPanel4.SetFlowBreak(Me.Label11, True)
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(3, 71)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 20)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "File key license:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.FlowLayoutPanel4.SetFlowBreak(Me.Label3, True)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 103)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Serial number"
        '
        'txtSoftware
        '
        Me.txtSoftware.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSoftware.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoftware.Enabled = False
        Me.txtSoftware.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoftware.Location = New System.Drawing.Point(3, 122)
        Me.txtSoftware.MaxLength = 2
        Me.txtSoftware.Name = "txtSoftware"
        Me.txtSoftware.Size = New System.Drawing.Size(29, 22)
        Me.txtSoftware.TabIndex = 1
        Me.txtSoftware.Text = "01"
        Me.txtSoftware.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(38, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "-"
        '
        'txtCompany
        '
        Me.txtCompany.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCompany.Enabled = False
        Me.txtCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(55, 122)
        Me.txtCompany.MaxLength = 2
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(29, 22)
        Me.txtCompany.TabIndex = 3
        Me.txtCompany.Text = "01"
        Me.txtCompany.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(90, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "-"
        '
        'txtOptions
        '
        Me.txtOptions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOptions.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOptions.Enabled = False
        Me.txtOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOptions.Location = New System.Drawing.Point(107, 122)
        Me.txtOptions.MaxLength = 2
        Me.txtOptions.Name = "txtOptions"
        Me.txtOptions.Size = New System.Drawing.Size(29, 22)
        Me.txtOptions.TabIndex = 5
        Me.txtOptions.Text = "00"
        Me.txtOptions.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(142, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "-"
        '
        'txtSerial
        '
        Me.txtSerial.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSerial.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.FlowLayoutPanel4.SetFlowBreak(Me.txtSerial, True)
        Me.txtSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerial.Location = New System.Drawing.Point(159, 122)
        Me.txtSerial.MaxLength = 8
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(93, 22)
        Me.txtSerial.TabIndex = 7
        Me.txtSerial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 155)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Registration name"
        '
        'txtRegistrationName
        '
        Me.txtRegistrationName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FlowLayoutPanel4.SetFlowBreak(Me.txtRegistrationName, True)
        Me.txtRegistrationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegistrationName.Location = New System.Drawing.Point(125, 150)
        Me.txtRegistrationName.MaxLength = 50
        Me.txtRegistrationName.Name = "txtRegistrationName"
        Me.txtRegistrationName.Size = New System.Drawing.Size(283, 22)
        Me.txtRegistrationName.TabIndex = 9
        Me.txtRegistrationName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 183)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Registration mail"
        '
        'txtRegistrationMail
        '
        Me.txtRegistrationMail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FlowLayoutPanel4.SetFlowBreak(Me.txtRegistrationMail, True)
        Me.txtRegistrationMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegistrationMail.Location = New System.Drawing.Point(116, 178)
        Me.txtRegistrationMail.MaxLength = 50
        Me.txtRegistrationMail.Name = "txtRegistrationMail"
        Me.txtRegistrationMail.Size = New System.Drawing.Size(292, 22)
        Me.txtRegistrationMail.TabIndex = 11
        Me.txtRegistrationMail.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 213)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 16)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Expiry date"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.FlowLayoutPanel4.SetFlowBreak(Me.lblExpiryDate, True)
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiryDate.Location = New System.Drawing.Point(83, 213)
        Me.lblExpiryDate.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(87, 16)
        Me.lblExpiryDate.TabIndex = 16
        Me.lblExpiryDate.Text = "lblExpiryDate"
        '
        'btnCreateRegistrationFile
        '
        Me.btnCreateRegistrationFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateRegistrationFile.AutoSize = True
        Me.btnCreateRegistrationFile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCreateRegistrationFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreateRegistrationFile.Location = New System.Drawing.Point(3, 239)
        Me.btnCreateRegistrationFile.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnCreateRegistrationFile.Name = "btnCreateRegistrationFile"
        Me.btnCreateRegistrationFile.Size = New System.Drawing.Size(157, 26)
        Me.btnCreateRegistrationFile.TabIndex = 12
        Me.btnCreateRegistrationFile.Text = "Create Registration File"
        Me.btnCreateRegistrationFile.UseVisualStyleBackColor = True
        '
        'btnSendLicense
        '
        Me.btnSendLicense.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSendLicense.AutoSize = True
        Me.btnSendLicense.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSendLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendLicense.Location = New System.Drawing.Point(166, 239)
        Me.btnSendLicense.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnSendLicense.Name = "btnSendLicense"
        Me.btnSendLicense.Size = New System.Drawing.Size(184, 26)
        Me.btnSendLicense.TabIndex = 18
        Me.btnSendLicense.Text = "Send registration file by mail"
        Me.btnSendLicense.UseVisualStyleBackColor = True
        '
        'btnImportLicense
        '
        Me.btnImportLicense.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportLicense.AutoSize = True
        Me.btnImportLicense.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel4.SetFlowBreak(Me.btnImportLicense, True)
        Me.btnImportLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportLicense.Location = New System.Drawing.Point(3, 278)
        Me.btnImportLicense.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnImportLicense.Name = "btnImportLicense"
        Me.btnImportLicense.Size = New System.Drawing.Size(123, 26)
        Me.btnImportLicense.TabIndex = 19
        Me.btnImportLicense.Text = "Import license file "
        Me.btnImportLicense.UseVisualStyleBackColor = True
        '
        'txtLicenseMessage
        '
        Me.txtLicenseMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLicenseMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLicenseMessage.Location = New System.Drawing.Point(3, 310)
        Me.txtLicenseMessage.MaxLength = 50000
        Me.txtLicenseMessage.Multiline = True
        Me.txtLicenseMessage.Name = "txtLicenseMessage"
        Me.txtLicenseMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLicenseMessage.Size = New System.Drawing.Size(447, 303)
        Me.txtLicenseMessage.TabIndex = 20
        Me.txtLicenseMessage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmServerSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 664)
        Me.Controls.Add(Me.tlpForm)
        Me.Name = "frmServerSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Server Setup "
        Me.gbDatabaseSetup.ResumeLayout(False)
        Me.gbDatabaseSetup.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.tlpSQL.ResumeLayout(False)
        Me.tlpSQL.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.tlpSQL_Server.ResumeLayout(False)
        Me.tlpSQL_Server.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.gbServer.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.gbAccount.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.tlpForm.ResumeLayout(False)
        Me.tlpForm.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.tabServer.ResumeLayout(False)
        Me.tlpServer.ResumeLayout(False)
        Me.tlpServer.PerformLayout()
        Me.TabDatabase.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.flpRepairDB.ResumeLayout(False)
        Me.flpRepairDB.PerformLayout()
        Me.TabLicense.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
