<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangePasswordGen2Card
    Inherits MaterialSkin.Controls.MaterialForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangePasswordGen2Card))
        Me.MaterialLabel1 = New MaterialSkin.Controls.MaterialLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.MaterialLabel4 = New MaterialSkin.Controls.MaterialLabel()
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox()
        Me.MaterialLabel3 = New MaterialSkin.Controls.MaterialLabel()
        Me.txtNewPassword = New System.Windows.Forms.TextBox()
        Me.MaterialLabel2 = New MaterialSkin.Controls.MaterialLabel()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.chkChangePassword = New MaterialSkin.Controls.MaterialCheckbox()
        Me.btnCancel = New MaterialSkin.Controls.MaterialButton()
        Me.btnContinue = New MaterialSkin.Controls.MaterialButton()
        Me.C1 = New MaterialSkin.Controls.MaterialCheckbox()
        Me.C2 = New MaterialSkin.Controls.MaterialCheckbox()
        Me.C3 = New MaterialSkin.Controls.MaterialCheckbox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MaterialLabel1
        '
        Me.MaterialLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.MaterialLabel1, 3)
        Me.MaterialLabel1.Depth = 0
        Me.MaterialLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaterialLabel1.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.MaterialLabel1.Location = New System.Drawing.Point(4, 47)
        Me.MaterialLabel1.Margin = New System.Windows.Forms.Padding(4, 10, 4, 0)
        Me.MaterialLabel1.MouseState = MaterialSkin.MouseState.HOVER
        Me.MaterialLabel1.Name = "MaterialLabel1"
        Me.MaterialLabel1.Size = New System.Drawing.Size(420, 150)
        Me.MaterialLabel1.TabIndex = 0
        Me.MaterialLabel1.Text = resources.GetString("MaterialLabel1.Text")
        Me.MaterialLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.MaterialLabel4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtConfirmPassword, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.MaterialLabel3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNewPassword, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.MaterialLabel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.MaterialLabel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPassword, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkChangePassword, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnContinue, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.C1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.C2, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.C3, 2, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 64)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(428, 356)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'MaterialLabel4
        '
        Me.MaterialLabel4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MaterialLabel4.AutoSize = True
        Me.MaterialLabel4.Depth = 0
        Me.MaterialLabel4.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.MaterialLabel4.Location = New System.Drawing.Point(4, 280)
        Me.MaterialLabel4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MaterialLabel4.MouseState = MaterialSkin.MouseState.HOVER
        Me.MaterialLabel4.Name = "MaterialLabel4"
        Me.MaterialLabel4.Size = New System.Drawing.Size(164, 19)
        Me.MaterialLabel4.TabIndex = 7
        Me.MaterialLabel4.Text = "Confirm new password"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtConfirmPassword.Enabled = False
        Me.txtConfirmPassword.Location = New System.Drawing.Point(176, 278)
        Me.txtConfirmPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.txtConfirmPassword.MaxLength = 6
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.Size = New System.Drawing.Size(94, 22)
        Me.txtConfirmPassword.TabIndex = 6
        Me.txtConfirmPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaterialLabel3
        '
        Me.MaterialLabel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MaterialLabel3.AutoSize = True
        Me.MaterialLabel3.Depth = 0
        Me.MaterialLabel3.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.MaterialLabel3.Location = New System.Drawing.Point(4, 243)
        Me.MaterialLabel3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MaterialLabel3.MouseState = MaterialSkin.MouseState.HOVER
        Me.MaterialLabel3.Name = "MaterialLabel3"
        Me.MaterialLabel3.Size = New System.Drawing.Size(105, 19)
        Me.MaterialLabel3.TabIndex = 5
        Me.MaterialLabel3.Text = "New password"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNewPassword.Enabled = False
        Me.txtNewPassword.Location = New System.Drawing.Point(176, 241)
        Me.txtNewPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNewPassword.MaxLength = 6
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.Size = New System.Drawing.Size(94, 22)
        Me.txtNewPassword.TabIndex = 4
        Me.txtNewPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MaterialLabel2
        '
        Me.MaterialLabel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MaterialLabel2.AutoSize = True
        Me.MaterialLabel2.Depth = 0
        Me.MaterialLabel2.Font = New System.Drawing.Font("Roboto", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.MaterialLabel2.Location = New System.Drawing.Point(4, 9)
        Me.MaterialLabel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MaterialLabel2.MouseState = MaterialSkin.MouseState.HOVER
        Me.MaterialLabel2.Name = "MaterialLabel2"
        Me.MaterialLabel2.Size = New System.Drawing.Size(71, 19)
        Me.MaterialLabel2.TabIndex = 2
        Me.MaterialLabel2.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPassword.Location = New System.Drawing.Point(176, 7)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPassword.MaxLength = 6
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(94, 22)
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.Text = "000000"
        Me.txtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkChangePassword
        '
        Me.chkChangePassword.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkChangePassword, 2)
        Me.chkChangePassword.Depth = 0
        Me.chkChangePassword.Location = New System.Drawing.Point(0, 197)
        Me.chkChangePassword.Margin = New System.Windows.Forms.Padding(0)
        Me.chkChangePassword.MouseLocation = New System.Drawing.Point(-1, -1)
        Me.chkChangePassword.MouseState = MaterialSkin.MouseState.HOVER
        Me.chkChangePassword.Name = "chkChangePassword"
        Me.chkChangePassword.Ripple = True
        Me.chkChangePassword.Size = New System.Drawing.Size(236, 37)
        Me.chkChangePassword.TabIndex = 3
        Me.chkChangePassword.Text = "Change the reader password"
        Me.chkChangePassword.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.Default
        Me.btnCancel.Depth = 0
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.HighEmphasis = True
        Me.btnCancel.Icon = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(347, 314)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btnCancel.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 36)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnCancel.UseAccentColor = False
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.btnContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinue.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnContinue.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.Default
        Me.btnContinue.Depth = 0
        Me.btnContinue.HighEmphasis = True
        Me.btnContinue.Icon = Nothing
        Me.btnContinue.Location = New System.Drawing.Point(230, 314)
        Me.btnContinue.Margin = New System.Windows.Forms.Padding(4, 6, 20, 6)
        Me.btnContinue.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(93, 36)
        Me.btnContinue.TabIndex = 9
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnContinue.UseAccentColor = False
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'C1
        '
        Me.C1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.C1.AutoSize = True
        Me.C1.Checked = True
        Me.C1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C1.Depth = 0
        Me.C1.Enabled = False
        Me.C1.Location = New System.Drawing.Point(368, 0)
        Me.C1.Margin = New System.Windows.Forms.Padding(0)
        Me.C1.MouseLocation = New System.Drawing.Point(-1, -1)
        Me.C1.MouseState = MaterialSkin.MouseState.HOVER
        Me.C1.Name = "C1"
        Me.C1.Ripple = True
        Me.C1.Size = New System.Drawing.Size(35, 37)
        Me.C1.TabIndex = 10
        Me.C1.UseVisualStyleBackColor = True
        '
        'C2
        '
        Me.C2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.C2.AutoSize = True
        Me.C2.Depth = 0
        Me.C2.Enabled = False
        Me.C2.Location = New System.Drawing.Point(368, 234)
        Me.C2.Margin = New System.Windows.Forms.Padding(0)
        Me.C2.MouseLocation = New System.Drawing.Point(-1, -1)
        Me.C2.MouseState = MaterialSkin.MouseState.HOVER
        Me.C2.Name = "C2"
        Me.C2.Ripple = True
        Me.C2.Size = New System.Drawing.Size(35, 37)
        Me.C2.TabIndex = 11
        Me.C2.UseVisualStyleBackColor = True
        '
        'C3
        '
        Me.C3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.C3.AutoSize = True
        Me.C3.Depth = 0
        Me.C3.Enabled = False
        Me.C3.Location = New System.Drawing.Point(368, 271)
        Me.C3.Margin = New System.Windows.Forms.Padding(0)
        Me.C3.MouseLocation = New System.Drawing.Point(-1, -1)
        Me.C3.MouseState = MaterialSkin.MouseState.HOVER
        Me.C3.Name = "C3"
        Me.C3.Ripple = True
        Me.C3.Size = New System.Drawing.Size(35, 37)
        Me.C3.TabIndex = 12
        Me.C3.UseVisualStyleBackColor = True
        '
        'ChangePasswordGen2Card
        '
        Me.AcceptButton = Me.btnContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(435, 424)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ChangePasswordGen2Card"
        Me.Padding = New System.Windows.Forms.Padding(3, 64, 4, 4)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reader configuration password"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MaterialLabel1 As MaterialSkin.Controls.MaterialLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents MaterialLabel4 As MaterialSkin.Controls.MaterialLabel
    Friend WithEvents txtConfirmPassword As TextBox
    Friend WithEvents MaterialLabel3 As MaterialSkin.Controls.MaterialLabel
    Friend WithEvents txtNewPassword As TextBox
    Friend WithEvents MaterialLabel2 As MaterialSkin.Controls.MaterialLabel
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents chkChangePassword As MaterialSkin.Controls.MaterialCheckbox
    Friend WithEvents btnCancel As MaterialSkin.Controls.MaterialButton
    Friend WithEvents btnContinue As MaterialSkin.Controls.MaterialButton
    Friend WithEvents C1 As MaterialSkin.Controls.MaterialCheckbox
    Friend WithEvents C2 As MaterialSkin.Controls.MaterialCheckbox
    Friend WithEvents C3 As MaterialSkin.Controls.MaterialCheckbox
End Class
