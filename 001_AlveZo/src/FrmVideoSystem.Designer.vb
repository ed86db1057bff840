<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmVideoSystem
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tlpVideo = New System.Windows.Forms.TableLayoutPanel()
        Me.txtHTTPSPort = New System.Windows.Forms.TextBox()
        Me.lblHTTPSPort = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblTZ = New System.Windows.Forms.Label()
        Me.comboType = New System.Windows.Forms.ComboBox()
        Me.comboTZ = New System.Windows.Forms.ComboBox()
        Me.btnDemo = New System.Windows.Forms.Button()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.ComboLanguage = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCheckOnline = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.CheckBoxEnableHTTPS = New System.Windows.Forms.CheckBox()
        Me.tlpVideo.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpVideo
        '
        Me.tlpVideo.AutoSize = True
        Me.tlpVideo.ColumnCount = 3
        Me.tlpVideo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpVideo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpVideo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpVideo.Controls.Add(Me.txtHTTPSPort, 1, 3)
        Me.tlpVideo.Controls.Add(Me.lblHTTPSPort, 0, 3)
        Me.tlpVideo.Controls.Add(Me.btnHelp, 0, 9)
        Me.tlpVideo.Controls.Add(Me.txtPassword, 1, 5)
        Me.tlpVideo.Controls.Add(Me.txtUser, 1, 4)
        Me.tlpVideo.Controls.Add(Me.txtPort, 1, 2)
        Me.tlpVideo.Controls.Add(Me.txtIP, 1, 1)
        Me.tlpVideo.Controls.Add(Me.lblName, 0, 0)
        Me.tlpVideo.Controls.Add(Me.lblIP, 0, 1)
        Me.tlpVideo.Controls.Add(Me.lblPassword, 0, 5)
        Me.tlpVideo.Controls.Add(Me.lblUser, 0, 4)
        Me.tlpVideo.Controls.Add(Me.lblPort, 0, 2)
        Me.tlpVideo.Controls.Add(Me.txtName, 1, 0)
        Me.tlpVideo.Controls.Add(Me.lblType, 0, 6)
        Me.tlpVideo.Controls.Add(Me.lblTZ, 0, 7)
        Me.tlpVideo.Controls.Add(Me.comboType, 1, 6)
        Me.tlpVideo.Controls.Add(Me.comboTZ, 1, 7)
        Me.tlpVideo.Controls.Add(Me.btnDemo, 2, 6)
        Me.tlpVideo.Controls.Add(Me.lblLanguage, 0, 8)
        Me.tlpVideo.Controls.Add(Me.ComboLanguage, 1, 8)
        Me.tlpVideo.Controls.Add(Me.FlowLayoutPanel1, 1, 9)
        Me.tlpVideo.Controls.Add(Me.CheckBoxEnableHTTPS, 2, 3)
        Me.tlpVideo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpVideo.Location = New System.Drawing.Point(5, 5)
        Me.tlpVideo.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpVideo.Name = "tlpVideo"
        Me.tlpVideo.Padding = New System.Windows.Forms.Padding(5)
        Me.tlpVideo.RowCount = 10
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpVideo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpVideo.Size = New System.Drawing.Size(527, 312)
        Me.tlpVideo.TabIndex = 0
        '
        'txtHTTPSPort
        '
        Me.txtHTTPSPort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHTTPSPort.Enabled = False
        Me.txtHTTPSPort.Location = New System.Drawing.Point(107, 92)
        Me.txtHTTPSPort.MaxLength = 5
        Me.txtHTTPSPort.Name = "txtHTTPSPort"
        Me.txtHTTPSPort.Size = New System.Drawing.Size(230, 22)
        Me.txtHTTPSPort.TabIndex = 165
        Me.txtHTTPSPort.Text = "0"
        '
        'lblHTTPSPort
        '
        Me.lblHTTPSPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHTTPSPort.AutoSize = True
        Me.lblHTTPSPort.Location = New System.Drawing.Point(9, 92)
        Me.lblHTTPSPort.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHTTPSPort.Name = "lblHTTPSPort"
        Me.lblHTTPSPort.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblHTTPSPort.Size = New System.Drawing.Size(91, 22)
        Me.lblHTTPSPort.TabIndex = 164
        Me.lblHTTPSPort.Text = "lblHTTPSPort"
        '
        'btnHelp
        '
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(8, 262)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(37, 37)
        Me.btnHelp.TabIndex = 159
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPassword.Location = New System.Drawing.Point(107, 148)
        Me.txtPassword.MaxLength = 255
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(230, 22)
        Me.txtPassword.TabIndex = 5
        '
        'txtUser
        '
        Me.txtUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUser.Location = New System.Drawing.Point(107, 120)
        Me.txtUser.MaxLength = 255
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(230, 22)
        Me.txtUser.TabIndex = 4
        '
        'txtPort
        '
        Me.txtPort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPort.Location = New System.Drawing.Point(107, 64)
        Me.txtPort.MaxLength = 5
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(230, 22)
        Me.txtPort.TabIndex = 3
        '
        'txtIP
        '
        Me.txtIP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtIP.Location = New System.Drawing.Point(107, 36)
        Me.txtIP.MaxLength = 255
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(230, 22)
        Me.txtIP.TabIndex = 2
        '
        'lblName
        '
        Me.lblName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(9, 8)
        Me.lblName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblName.Name = "lblName"
        Me.lblName.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblName.Size = New System.Drawing.Size(58, 22)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "lblName"
        '
        'lblIP
        '
        Me.lblIP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblIP.AutoSize = True
        Me.lblIP.Location = New System.Drawing.Point(9, 36)
        Me.lblIP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblIP.Size = New System.Drawing.Size(33, 22)
        Me.lblIP.TabIndex = 1
        Me.lblIP.Text = "lblIP"
        '
        'lblPassword
        '
        Me.lblPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(9, 148)
        Me.lblPassword.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblPassword.Size = New System.Drawing.Size(81, 22)
        Me.lblPassword.TabIndex = 3
        Me.lblPassword.Text = "lblPassword"
        '
        'lblUser
        '
        Me.lblUser.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(9, 120)
        Me.lblUser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblUser.Size = New System.Drawing.Size(50, 22)
        Me.lblUser.TabIndex = 2
        Me.lblUser.Text = "lblUser"
        '
        'lblPort
        '
        Me.lblPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(9, 64)
        Me.lblPort.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblPort.Size = New System.Drawing.Size(45, 22)
        Me.lblPort.TabIndex = 4
        Me.lblPort.Text = "lblPort"
        '
        'txtName
        '
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.Location = New System.Drawing.Point(107, 8)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(230, 22)
        Me.txtName.TabIndex = 1
        '
        'lblType
        '
        Me.lblType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(9, 178)
        Me.lblType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblType.Name = "lblType"
        Me.lblType.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblType.Size = New System.Drawing.Size(53, 22)
        Me.lblType.TabIndex = 10
        Me.lblType.Text = "lblType"
        '
        'lblTZ
        '
        Me.lblTZ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTZ.AutoSize = True
        Me.lblTZ.Location = New System.Drawing.Point(9, 207)
        Me.lblTZ.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTZ.Name = "lblTZ"
        Me.lblTZ.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblTZ.Size = New System.Drawing.Size(38, 22)
        Me.lblTZ.TabIndex = 12
        Me.lblTZ.Text = "lblTZ"
        '
        'comboType
        '
        Me.comboType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.comboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboType.FormattingEnabled = True
        Me.comboType.Location = New System.Drawing.Point(107, 178)
        Me.comboType.Name = "comboType"
        Me.comboType.Size = New System.Drawing.Size(228, 24)
        Me.comboType.TabIndex = 6
        '
        'comboTZ
        '
        Me.tlpVideo.SetColumnSpan(Me.comboTZ, 2)
        Me.comboTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboTZ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTZ.FormattingEnabled = True
        Me.comboTZ.Location = New System.Drawing.Point(107, 208)
        Me.comboTZ.Name = "comboTZ"
        Me.comboTZ.Size = New System.Drawing.Size(412, 24)
        Me.comboTZ.TabIndex = 7
        '
        'btnDemo
        '
        Me.btnDemo.AutoSize = True
        Me.btnDemo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDemo.Location = New System.Drawing.Point(343, 176)
        Me.btnDemo.Name = "btnDemo"
        Me.btnDemo.Size = New System.Drawing.Size(176, 26)
        Me.btnDemo.TabIndex = 160
        Me.btnDemo.Text = "btnDemo"
        Me.btnDemo.UseVisualStyleBackColor = True
        Me.btnDemo.Visible = False
        '
        'lblLanguage
        '
        Me.lblLanguage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(8, 237)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(82, 16)
        Me.lblLanguage.TabIndex = 161
        Me.lblLanguage.Text = "lblLanguage"
        '
        'ComboLanguage
        '
        Me.tlpVideo.SetColumnSpan(Me.ComboLanguage, 2)
        Me.ComboLanguage.DisplayMember = "key"
        Me.ComboLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboLanguage.FormattingEnabled = True
        Me.ComboLanguage.Location = New System.Drawing.Point(107, 235)
        Me.ComboLanguage.Name = "ComboLanguage"
        Me.ComboLanguage.Size = New System.Drawing.Size(412, 24)
        Me.ComboLanguage.TabIndex = 162
        Me.ComboLanguage.ValueMember = "Value"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.tlpVideo.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCheckOnline)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSave)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancel)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(246, 262)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(273, 42)
        Me.FlowLayoutPanel1.TabIndex = 163
        '
        'btnCheckOnline
        '
        Me.btnCheckOnline.AutoSize = True
        Me.btnCheckOnline.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCheckOnline.Location = New System.Drawing.Point(3, 3)
        Me.btnCheckOnline.Name = "btnCheckOnline"
        Me.btnCheckOnline.Size = New System.Drawing.Size(111, 26)
        Me.btnCheckOnline.TabIndex = 8
        Me.btnCheckOnline.Text = "btnCheckOnline"
        Me.btnCheckOnline.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSave.Location = New System.Drawing.Point(120, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(67, 26)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(193, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 26)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'CheckBoxEnableHTTPS
        '
        Me.CheckBoxEnableHTTPS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxEnableHTTPS.AutoSize = True
        Me.CheckBoxEnableHTTPS.Location = New System.Drawing.Point(343, 93)
        Me.CheckBoxEnableHTTPS.Name = "CheckBoxEnableHTTPS"
        Me.CheckBoxEnableHTTPS.Size = New System.Drawing.Size(176, 20)
        Me.CheckBoxEnableHTTPS.TabIndex = 166
        Me.CheckBoxEnableHTTPS.Text = "CheckBoxEnableHTTPS"
        Me.CheckBoxEnableHTTPS.UseVisualStyleBackColor = True
        '
        'frmVideoSystem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(537, 322)
        Me.Controls.Add(Me.tlpVideo)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmVideoSystem"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVideoSystem"
        Me.tlpVideo.ResumeLayout(False)
        Me.tlpVideo.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tlpVideo As TableLayoutPanel
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents txtUser As TextBox
    Friend WithEvents txtPort As TextBox
    Friend WithEvents txtIP As TextBox
    Friend WithEvents lblName As Label
    Friend WithEvents lblIP As Label
    Friend WithEvents lblPassword As Label
    Friend WithEvents lblUser As Label
    Friend WithEvents lblPort As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents lblType As Label
    Friend WithEvents lblTZ As Label
    Friend WithEvents comboType As ComboBox
    Friend WithEvents comboTZ As ComboBox
    Friend WithEvents btnCheckOnline As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnDemo As Button
    Friend WithEvents lblLanguage As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Private WithEvents ComboLanguage As ComboBox
    Friend WithEvents txtHTTPSPort As TextBox
    Friend WithEvents lblHTTPSPort As Label
    Friend WithEvents CheckBoxEnableHTTPS As CheckBox
End Class
