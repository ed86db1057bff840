<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMailSettings))
        Me.btnSendTestMessage = New System.Windows.Forms.Button()
        Me.lblEMailAddress = New System.Windows.Forms.Label()
        Me.txtMELNEZOEmail = New System.Windows.Forms.TextBox()
        Me.lblSMTPServer = New System.Windows.Forms.Label()
        Me.txtSMTPServer = New System.Windows.Forms.TextBox()
        Me.lblSMTPPort = New System.Windows.Forms.Label()
        Me.txtSMTPPort = New System.Windows.Forms.TextBox()
        Me.lblUsersPassword = New System.Windows.Forms.Label()
        Me.txtMELNEZOPassword = New System.Windows.Forms.MaskedTextBox()
        Me.chbSSL = New System.Windows.Forms.CheckBox()
        Me.lblSSL = New System.Windows.Forms.Label()
        Me.lblV_Email = New System.Windows.Forms.Label()
        Me.lblV_Password = New System.Windows.Forms.Label()
        Me.lblV_SMTPServer = New System.Windows.Forms.Label()
        Me.lblV_SMTPPort = New System.Windows.Forms.Label()
        Me.gbMailSettings = New System.Windows.Forms.GroupBox()
        Me.gbSMTPServers = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chbAutomatic = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbMessageSettings = New System.Windows.Forms.GroupBox()
        Me.lblV_MailTo = New System.Windows.Forms.Label()
        Me.lblMailTo = New System.Windows.Forms.Label()
        Me.txtMailTo = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.gbMailSettings.SuspendLayout()
        Me.gbSMTPServers.SuspendLayout()
        Me.gbMessageSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSendTestMessage
        '
        Me.btnSendTestMessage.Location = New System.Drawing.Point(141, 347)
        Me.btnSendTestMessage.Name = "btnSendTestMessage"
        Me.btnSendTestMessage.Size = New System.Drawing.Size(138, 37)
        Me.btnSendTestMessage.TabIndex = 0
        Me.btnSendTestMessage.Text = "Send Test Message"
        Me.btnSendTestMessage.UseVisualStyleBackColor = True
        '
        'lblEMailAddress
        '
        Me.lblEMailAddress.Location = New System.Drawing.Point(39, 25)
        Me.lblEMailAddress.Name = "lblEMailAddress"
        Me.lblEMailAddress.Size = New System.Drawing.Size(80, 17)
        Me.lblEMailAddress.TabIndex = 17
        Me.lblEMailAddress.Text = "E-Mail Address"
        '
        'txtMELNEZOEmail
        '
        Me.txtMELNEZOEmail.Location = New System.Drawing.Point(133, 22)
        Me.txtMELNEZOEmail.Name = "txtMELNEZOEmail"
        Me.txtMELNEZOEmail.Size = New System.Drawing.Size(203, 20)
        Me.txtMELNEZOEmail.TabIndex = 6
        '
        'lblSMTPServer
        '
        Me.lblSMTPServer.AutoSize = True
        Me.lblSMTPServer.Location = New System.Drawing.Point(35, 55)
        Me.lblSMTPServer.Name = "lblSMTPServer"
        Me.lblSMTPServer.Size = New System.Drawing.Size(71, 13)
        Me.lblSMTPServer.TabIndex = 3
        Me.lblSMTPServer.Text = "SMTP Server"
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(164, 52)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(203, 20)
        Me.txtSMTPServer.TabIndex = 8
        '
        'lblSMTPPort
        '
        Me.lblSMTPPort.AutoSize = True
        Me.lblSMTPPort.Location = New System.Drawing.Point(8, 87)
        Me.lblSMTPPort.Name = "lblSMTPPort"
        Me.lblSMTPPort.Size = New System.Drawing.Size(99, 13)
        Me.lblSMTPPort.TabIndex = 4
        Me.lblSMTPPort.Text = "SMTP Server's port"
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.Location = New System.Drawing.Point(164, 84)
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.Size = New System.Drawing.Size(96, 20)
        Me.txtSMTPPort.TabIndex = 9
        Me.txtSMTPPort.Text = "25"
        '
        'lblUsersPassword
        '
        Me.lblUsersPassword.AutoSize = True
        Me.lblUsersPassword.Location = New System.Drawing.Point(66, 51)
        Me.lblUsersPassword.Name = "lblUsersPassword"
        Me.lblUsersPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblUsersPassword.TabIndex = 2
        Me.lblUsersPassword.Text = "Password"
        '
        'txtMELNEZOPassword
        '
        Me.txtMELNEZOPassword.Location = New System.Drawing.Point(133, 48)
        Me.txtMELNEZOPassword.Name = "txtMELNEZOPassword"
        Me.txtMELNEZOPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMELNEZOPassword.Size = New System.Drawing.Size(203, 20)
        Me.txtMELNEZOPassword.TabIndex = 7
        '
        'chbSSL
        '
        Me.chbSSL.AutoSize = True
        Me.chbSSL.Location = New System.Drawing.Point(165, 123)
        Me.chbSSL.Name = "chbSSL"
        Me.chbSSL.Size = New System.Drawing.Size(15, 14)
        Me.chbSSL.TabIndex = 10
        Me.chbSSL.UseVisualStyleBackColor = True
        '
        'lblSSL
        '
        Me.lblSSL.AutoSize = True
        Me.lblSSL.Location = New System.Drawing.Point(79, 123)
        Me.lblSSL.Name = "lblSSL"
        Me.lblSSL.Size = New System.Drawing.Size(27, 13)
        Me.lblSSL.TabIndex = 5
        Me.lblSSL.Text = "SSL"
        '
        'lblV_Email
        '
        Me.lblV_Email.AutoSize = True
        Me.lblV_Email.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lblV_Email.ForeColor = System.Drawing.Color.Red
        Me.lblV_Email.Location = New System.Drawing.Point(342, 25)
        Me.lblV_Email.Name = "lblV_Email"
        Me.lblV_Email.Size = New System.Drawing.Size(17, 24)
        Me.lblV_Email.TabIndex = 11
        Me.lblV_Email.Text = "*"
        '
        'lblV_Password
        '
        Me.lblV_Password.AutoSize = True
        Me.lblV_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lblV_Password.ForeColor = System.Drawing.Color.Red
        Me.lblV_Password.Location = New System.Drawing.Point(342, 51)
        Me.lblV_Password.Name = "lblV_Password"
        Me.lblV_Password.Size = New System.Drawing.Size(17, 24)
        Me.lblV_Password.TabIndex = 12
        Me.lblV_Password.Text = "*"
        '
        'lblV_SMTPServer
        '
        Me.lblV_SMTPServer.AutoSize = True
        Me.lblV_SMTPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lblV_SMTPServer.ForeColor = System.Drawing.Color.Red
        Me.lblV_SMTPServer.Location = New System.Drawing.Point(373, 55)
        Me.lblV_SMTPServer.Name = "lblV_SMTPServer"
        Me.lblV_SMTPServer.Size = New System.Drawing.Size(17, 24)
        Me.lblV_SMTPServer.TabIndex = 13
        Me.lblV_SMTPServer.Text = "*"
        '
        'lblV_SMTPPort
        '
        Me.lblV_SMTPPort.AutoSize = True
        Me.lblV_SMTPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lblV_SMTPPort.ForeColor = System.Drawing.Color.Red
        Me.lblV_SMTPPort.Location = New System.Drawing.Point(266, 87)
        Me.lblV_SMTPPort.Name = "lblV_SMTPPort"
        Me.lblV_SMTPPort.Size = New System.Drawing.Size(17, 24)
        Me.lblV_SMTPPort.TabIndex = 14
        Me.lblV_SMTPPort.Text = "*"
        '
        'gbMailSettings
        '
        Me.gbMailSettings.Controls.Add(Me.gbSMTPServers)
        Me.gbMailSettings.Controls.Add(Me.lblEMailAddress)
        Me.gbMailSettings.Controls.Add(Me.txtMELNEZOEmail)
        Me.gbMailSettings.Controls.Add(Me.lblV_Password)
        Me.gbMailSettings.Controls.Add(Me.lblV_Email)
        Me.gbMailSettings.Controls.Add(Me.lblUsersPassword)
        Me.gbMailSettings.Controls.Add(Me.txtMELNEZOPassword)
        Me.gbMailSettings.Location = New System.Drawing.Point(12, 12)
        Me.gbMailSettings.Name = "gbMailSettings"
        Me.gbMailSettings.Size = New System.Drawing.Size(540, 261)
        Me.gbMailSettings.TabIndex = 15
        Me.gbMailSettings.TabStop = False
        Me.gbMailSettings.Text = "Mail Server Settings"
        '
        'gbSMTPServers
        '
        Me.gbSMTPServers.Controls.Add(Me.Label2)
        Me.gbSMTPServers.Controls.Add(Me.chbAutomatic)
        Me.gbSMTPServers.Controls.Add(Me.Label1)
        Me.gbSMTPServers.Controls.Add(Me.txtSMTPServer)
        Me.gbSMTPServers.Controls.Add(Me.chbSSL)
        Me.gbSMTPServers.Controls.Add(Me.lblV_SMTPPort)
        Me.gbSMTPServers.Controls.Add(Me.txtSMTPPort)
        Me.gbSMTPServers.Controls.Add(Me.lblSSL)
        Me.gbSMTPServers.Controls.Add(Me.lblV_SMTPServer)
        Me.gbSMTPServers.Controls.Add(Me.lblSMTPPort)
        Me.gbSMTPServers.Controls.Add(Me.lblSMTPServer)
        Me.gbSMTPServers.Location = New System.Drawing.Point(13, 74)
        Me.gbSMTPServers.Name = "gbSMTPServers"
        Me.gbSMTPServers.Size = New System.Drawing.Size(521, 181)
        Me.gbSMTPServers.TabIndex = 15
        Me.gbSMTPServers.TabStop = False
        Me.gbSMTPServers.Text = "SMTP Settings "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(183, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "( if match found )"
        '
        'chbAutomatic
        '
        Me.chbAutomatic.AutoSize = True
        Me.chbAutomatic.Checked = True
        Me.chbAutomatic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAutomatic.Location = New System.Drawing.Point(163, 26)
        Me.chbAutomatic.Name = "chbAutomatic"
        Me.chbAutomatic.Size = New System.Drawing.Size(15, 14)
        Me.chbAutomatic.TabIndex = 21
        Me.chbAutomatic.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Automatic Settings"
        '
        'gbMessageSettings
        '
        Me.gbMessageSettings.Controls.Add(Me.lblV_MailTo)
        Me.gbMessageSettings.Controls.Add(Me.lblMailTo)
        Me.gbMessageSettings.Controls.Add(Me.txtMailTo)
        Me.gbMessageSettings.Location = New System.Drawing.Point(13, 279)
        Me.gbMessageSettings.Name = "gbMessageSettings"
        Me.gbMessageSettings.Size = New System.Drawing.Size(539, 62)
        Me.gbMessageSettings.TabIndex = 16
        Me.gbMessageSettings.TabStop = False
        Me.gbMessageSettings.Text = "Test Message Settings"
        '
        'lblV_MailTo
        '
        Me.lblV_MailTo.AutoSize = True
        Me.lblV_MailTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lblV_MailTo.ForeColor = System.Drawing.Color.Red
        Me.lblV_MailTo.Location = New System.Drawing.Point(420, 22)
        Me.lblV_MailTo.Name = "lblV_MailTo"
        Me.lblV_MailTo.Size = New System.Drawing.Size(17, 24)
        Me.lblV_MailTo.TabIndex = 11
        Me.lblV_MailTo.Text = "*"
        '
        'lblMailTo
        '
        Me.lblMailTo.AutoSize = True
        Me.lblMailTo.Location = New System.Drawing.Point(73, 22)
        Me.lblMailTo.Name = "lblMailTo"
        Me.lblMailTo.Size = New System.Drawing.Size(28, 13)
        Me.lblMailTo.TabIndex = 1
        Me.lblMailTo.Text = "TO :"
        '
        'txtMailTo
        '
        Me.txtMailTo.Location = New System.Drawing.Point(211, 19)
        Me.txtMailTo.Name = "txtMailTo"
        Me.txtMailTo.Size = New System.Drawing.Size(203, 20)
        Me.txtMailTo.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(286, 348)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(138, 36)
        Me.btnSave.TabIndex = 17
        Me.btnSave.Text = "Save && Exit"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(12, 352)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 162
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmMailSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 390)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.gbMessageSettings)
        Me.Controls.Add(Me.gbMailSettings)
        Me.Controls.Add(Me.btnSendTestMessage)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMailSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.gbMailSettings.ResumeLayout(False)
        Me.gbMailSettings.PerformLayout()
        Me.gbSMTPServers.ResumeLayout(False)
        Me.gbSMTPServers.PerformLayout()
        Me.gbMessageSettings.ResumeLayout(False)
        Me.gbMessageSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSendTestMessage As System.Windows.Forms.Button
    Friend WithEvents lblEMailAddress As System.Windows.Forms.Label
    Friend WithEvents txtMELNEZOEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPServer As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPPort As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents lblUsersPassword As System.Windows.Forms.Label
    Friend WithEvents txtMELNEZOPassword As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chbSSL As System.Windows.Forms.CheckBox
    Friend WithEvents lblSSL As System.Windows.Forms.Label
    Friend WithEvents lblV_Email As System.Windows.Forms.Label
    Friend WithEvents lblV_Password As System.Windows.Forms.Label
    Friend WithEvents lblV_SMTPServer As System.Windows.Forms.Label
    Friend WithEvents lblV_SMTPPort As System.Windows.Forms.Label
    Friend WithEvents gbMailSettings As System.Windows.Forms.GroupBox
    Friend WithEvents gbMessageSettings As System.Windows.Forms.GroupBox
    Friend WithEvents lblMailTo As System.Windows.Forms.Label
    Friend WithEvents txtMailTo As System.Windows.Forms.TextBox
    Friend WithEvents lblV_MailTo As System.Windows.Forms.Label
    Friend WithEvents gbSMTPServers As System.Windows.Forms.GroupBox
    Friend WithEvents chbAutomatic As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
