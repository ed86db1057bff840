<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeOperatorPassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeOperatorPassword))
        Me.txtPasswordConfirm = New System.Windows.Forms.TextBox()
        Me.lblConfirmPassword = New System.Windows.Forms.Label()
        Me.txtNewPassword = New System.Windows.Forms.TextBox()
        Me.lblNewPassword = New System.Windows.Forms.Label()
        Me.txtCurrentPassword = New System.Windows.Forms.TextBox()
        Me.lblCurrentPassword = New System.Windows.Forms.Label()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.lblPasswordManual = New System.Windows.Forms.Label()
        Me.btnHide = New System.Windows.Forms.Button()
        Me.lblChangeAutoLogin = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtPasswordConfirm
        '
        Me.txtPasswordConfirm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPasswordConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtPasswordConfirm.Location = New System.Drawing.Point(269, 243)
        Me.txtPasswordConfirm.MaxLength = 32
        Me.txtPasswordConfirm.Name = "txtPasswordConfirm"
        Me.txtPasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordConfirm.Size = New System.Drawing.Size(272, 22)
        Me.txtPasswordConfirm.TabIndex = 2
        '
        'lblConfirmPassword
        '
        Me.lblConfirmPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblConfirmPassword.AutoSize = True
        Me.lblConfirmPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblConfirmPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblConfirmPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConfirmPassword.Location = New System.Drawing.Point(26, 248)
        Me.lblConfirmPassword.Name = "lblConfirmPassword"
        Me.lblConfirmPassword.Size = New System.Drawing.Size(126, 16)
        Me.lblConfirmPassword.TabIndex = 51
        Me.lblConfirmPassword.Text = "lblConfirmPassword"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtNewPassword.Location = New System.Drawing.Point(269, 208)
        Me.txtNewPassword.MaxLength = 32
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(272, 22)
        Me.txtNewPassword.TabIndex = 1
        '
        'lblNewPassword
        '
        Me.lblNewPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNewPassword.AutoSize = True
        Me.lblNewPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblNewPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewPassword.Location = New System.Drawing.Point(26, 214)
        Me.lblNewPassword.Name = "lblNewPassword"
        Me.lblNewPassword.Size = New System.Drawing.Size(108, 16)
        Me.lblNewPassword.TabIndex = 49
        Me.lblNewPassword.Text = "lblNewPassword"
        '
        'txtCurrentPassword
        '
        Me.txtCurrentPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCurrentPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtCurrentPassword.Location = New System.Drawing.Point(269, 174)
        Me.txtCurrentPassword.MaxLength = 32
        Me.txtCurrentPassword.Name = "txtCurrentPassword"
        Me.txtCurrentPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCurrentPassword.Size = New System.Drawing.Size(272, 22)
        Me.txtCurrentPassword.TabIndex = 0
        '
        'lblCurrentPassword
        '
        Me.lblCurrentPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentPassword.AutoSize = True
        Me.lblCurrentPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblCurrentPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrentPassword.Location = New System.Drawing.Point(26, 180)
        Me.lblCurrentPassword.Name = "lblCurrentPassword"
        Me.lblCurrentPassword.Size = New System.Drawing.Size(123, 16)
        Me.lblCurrentPassword.TabIndex = 47
        Me.lblCurrentPassword.Text = "lblCurrentPassword"
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(562, 285)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(91, 74)
        Me.btnChange.TabIndex = 3
        Me.btnChange.Text = "btnChange"
        Me.btnChange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChange.UseVisualStyleBackColor = False
        '
        'lblPasswordManual
        '
        Me.lblPasswordManual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPasswordManual.BackColor = System.Drawing.SystemColors.Control
        Me.lblPasswordManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblPasswordManual.ForeColor = System.Drawing.Color.Red
        Me.lblPasswordManual.Location = New System.Drawing.Point(29, 26)
        Me.lblPasswordManual.Name = "lblPasswordManual"
        Me.lblPasswordManual.Size = New System.Drawing.Size(624, 133)
        Me.lblPasswordManual.TabIndex = 52
        Me.lblPasswordManual.Text = "lblPasswordManual"
        Me.lblPasswordManual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnHide
        '
        Me.btnHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHide.BackColor = System.Drawing.SystemColors.Control
        Me.btnHide.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnHide.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btnHide.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnHide.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHide.Image = My.Resources.Resources.Show
        Me.btnHide.Location = New System.Drawing.Point(565, 180)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(91, 79)
        Me.btnHide.TabIndex = 53
        Me.btnHide.Tag = "0"
        Me.btnHide.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnHide.UseVisualStyleBackColor = False
        '
        'lblChangeAutoLogin
        '
        Me.lblChangeAutoLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblChangeAutoLogin.BackColor = System.Drawing.SystemColors.Control
        Me.lblChangeAutoLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblChangeAutoLogin.ForeColor = System.Drawing.Color.Red
        Me.lblChangeAutoLogin.Location = New System.Drawing.Point(26, 285)
        Me.lblChangeAutoLogin.Name = "lblChangeAutoLogin"
        Me.lblChangeAutoLogin.Size = New System.Drawing.Size(515, 74)
        Me.lblChangeAutoLogin.TabIndex = 54
        Me.lblChangeAutoLogin.Text = "lblChangeAutoLogin"
        Me.lblChangeAutoLogin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmChangeOperatorPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(677, 371)
        Me.Controls.Add(Me.lblChangeAutoLogin)
        Me.Controls.Add(Me.btnHide)
        Me.Controls.Add(Me.lblPasswordManual)
        Me.Controls.Add(Me.txtPasswordConfirm)
        Me.Controls.Add(Me.lblConfirmPassword)
        Me.Controls.Add(Me.txtNewPassword)
        Me.Controls.Add(Me.lblNewPassword)
        Me.Controls.Add(Me.txtCurrentPassword)
        Me.Controls.Add(Me.lblCurrentPassword)
        Me.Controls.Add(Me.btnChange)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangeOperatorPassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmChangeOperatorPassword"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirmPassword As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPassword As System.Windows.Forms.Label
    Friend WithEvents txtCurrentPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentPassword As System.Windows.Forms.Label
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents lblPasswordManual As System.Windows.Forms.Label
    Friend WithEvents btnHide As System.Windows.Forms.Button
    Friend WithEvents lblChangeAutoLogin As System.Windows.Forms.Label
End Class
