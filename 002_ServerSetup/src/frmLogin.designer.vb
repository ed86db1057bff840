<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.UsernameLabel1 = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.OK1 = New System.Windows.Forms.Button()
        Me.listOperator = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'UsernameLabel1
        '
        resources.ApplyResources(Me.UsernameLabel1, "UsernameLabel1")
        Me.UsernameLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.UsernameLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UsernameLabel1.Name = "UsernameLabel1"
        '
        'PasswordLabel
        '
        resources.ApplyResources(Me.PasswordLabel, "PasswordLabel")
        Me.PasswordLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Name = "PasswordLabel"
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'OK1
        '
        resources.ApplyResources(Me.OK1, "OK1")
        Me.OK1.BackColor = System.Drawing.SystemColors.Control
        Me.OK1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OK1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.OK1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gainsboro
        Me.OK1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.OK1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK1.Name = "OK1"
        Me.OK1.UseVisualStyleBackColor = True
        '
        'listOperator
        '
        Me.listOperator.FormattingEnabled = True
        resources.ApplyResources(Me.listOperator, "listOperator")
        Me.listOperator.Name = "listOperator"
        '
        'frmLogin
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.listOperator)
        Me.Controls.Add(Me.OK1)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UsernameLabel1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UsernameLabel1 As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents OK1 As System.Windows.Forms.Button
    Friend WithEvents listOperator As System.Windows.Forms.ComboBox
End Class
