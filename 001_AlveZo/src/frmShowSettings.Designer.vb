<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowSettings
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
        Me.txtSeting = New System.Windows.Forms.TextBox()
        Me.btnCancel = New MaterialSkin.Controls.MaterialButton()
        Me.btnLoadSettings = New MaterialSkin.Controls.MaterialButton()
        Me.SuspendLayout()
        '
        'txtSeting
        '
        Me.txtSeting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtSeting.Location = New System.Drawing.Point(19, 17)
        Me.txtSeting.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSeting.Multiline = True
        Me.txtSeting.Name = "txtSeting"
        Me.txtSeting.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSeting.Size = New System.Drawing.Size(701, 399)
        Me.txtSeting.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = False
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.Default
        Me.btnCancel.Depth = 0
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.HighEmphasis = True
        Me.btnCancel.Icon = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(528, 428)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.btnCancel.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnCancel.Size = New System.Drawing.Size(193, 44)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnCancel.UseAccentColor = False
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnLoadSettings
        '
        Me.btnLoadSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadSettings.AutoSize = False
        Me.btnLoadSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnLoadSettings.Density = MaterialSkin.Controls.MaterialButton.MaterialButtonDensity.Default
        Me.btnLoadSettings.Depth = 0
        Me.btnLoadSettings.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnLoadSettings.HighEmphasis = True
        Me.btnLoadSettings.Icon = Nothing
        Me.btnLoadSettings.Location = New System.Drawing.Point(17, 428)
        Me.btnLoadSettings.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.btnLoadSettings.MouseState = MaterialSkin.MouseState.HOVER
        Me.btnLoadSettings.Name = "btnLoadSettings"
        Me.btnLoadSettings.NoAccentTextColor = System.Drawing.Color.Empty
        Me.btnLoadSettings.Size = New System.Drawing.Size(200, 44)
        Me.btnLoadSettings.TabIndex = 2
        Me.btnLoadSettings.Text = "Load Settings"
        Me.btnLoadSettings.Type = MaterialSkin.Controls.MaterialButton.MaterialButtonType.Contained
        Me.btnLoadSettings.UseAccentColor = False
        Me.btnLoadSettings.UseVisualStyleBackColor = True
        '
        'frmShowSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 480)
        Me.Controls.Add(Me.btnLoadSettings)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtSeting)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmShowSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmShowSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtSeting As TextBox
    Friend WithEvents btnCancel As MaterialSkin.Controls.MaterialButton
    Friend WithEvents btnLoadSettings As MaterialSkin.Controls.MaterialButton
End Class
