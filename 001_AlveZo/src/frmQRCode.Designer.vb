<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQRCode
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
        Me.lblQRHelp = New System.Windows.Forms.Label()
        Me.txtQRBody2 = New System.Windows.Forms.TextBox()
        Me.lblQRBody2 = New System.Windows.Forms.Label()
        Me.txtQRBody1 = New System.Windows.Forms.TextBox()
        Me.lblQRBody1 = New System.Windows.Forms.Label()
        Me.txtQRSbject = New System.Windows.Forms.TextBox()
        Me.lblQRMailSubject = New System.Windows.Forms.Label()
        Me.ComboQRSize = New System.Windows.Forms.ComboBox()
        Me.lblQRSize = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblQRHelp
        '
        Me.lblQRHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQRHelp.BackColor = System.Drawing.SystemColors.Info
        Me.lblQRHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQRHelp.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblQRHelp.Location = New System.Drawing.Point(13, 384)
        Me.lblQRHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQRHelp.Name = "lblQRHelp"
        Me.lblQRHelp.Size = New System.Drawing.Size(775, 79)
        Me.lblQRHelp.TabIndex = 17
        Me.lblQRHelp.Text = "lblQRHelp"
        '
        'txtQRBody2
        '
        Me.txtQRBody2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQRBody2.Location = New System.Drawing.Point(14, 265)
        Me.txtQRBody2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtQRBody2.MaxLength = 450
        Me.txtQRBody2.Multiline = True
        Me.txtQRBody2.Name = "txtQRBody2"
        Me.txtQRBody2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtQRBody2.Size = New System.Drawing.Size(770, 115)
        Me.txtQRBody2.TabIndex = 16
        '
        'lblQRBody2
        '
        Me.lblQRBody2.AutoSize = True
        Me.lblQRBody2.Location = New System.Drawing.Point(10, 242)
        Me.lblQRBody2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQRBody2.Name = "lblQRBody2"
        Me.lblQRBody2.Size = New System.Drawing.Size(80, 16)
        Me.lblQRBody2.TabIndex = 15
        Me.lblQRBody2.Text = "lblQRBody2"
        '
        'txtQRBody1
        '
        Me.txtQRBody1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQRBody1.Location = New System.Drawing.Point(16, 135)
        Me.txtQRBody1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtQRBody1.MaxLength = 450
        Me.txtQRBody1.Multiline = True
        Me.txtQRBody1.Name = "txtQRBody1"
        Me.txtQRBody1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtQRBody1.Size = New System.Drawing.Size(770, 98)
        Me.txtQRBody1.TabIndex = 14
        '
        'lblQRBody1
        '
        Me.lblQRBody1.AutoSize = True
        Me.lblQRBody1.Location = New System.Drawing.Point(12, 111)
        Me.lblQRBody1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQRBody1.Name = "lblQRBody1"
        Me.lblQRBody1.Size = New System.Drawing.Size(80, 16)
        Me.lblQRBody1.TabIndex = 13
        Me.lblQRBody1.Text = "lblQRBody1"
        '
        'txtQRSbject
        '
        Me.txtQRSbject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQRSbject.Location = New System.Drawing.Point(15, 73)
        Me.txtQRSbject.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtQRSbject.MaxLength = 120
        Me.txtQRSbject.Name = "txtQRSbject"
        Me.txtQRSbject.Size = New System.Drawing.Size(770, 22)
        Me.txtQRSbject.TabIndex = 12
        '
        'lblQRMailSubject
        '
        Me.lblQRMailSubject.AutoSize = True
        Me.lblQRMailSubject.Location = New System.Drawing.Point(11, 49)
        Me.lblQRMailSubject.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQRMailSubject.Name = "lblQRMailSubject"
        Me.lblQRMailSubject.Size = New System.Drawing.Size(111, 16)
        Me.lblQRMailSubject.TabIndex = 11
        Me.lblQRMailSubject.Text = "lblQRMailSubject"
        '
        'ComboQRSize
        '
        Me.ComboQRSize.FormattingEnabled = True
        Me.ComboQRSize.Location = New System.Drawing.Point(110, 13)
        Me.ComboQRSize.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ComboQRSize.Name = "ComboQRSize"
        Me.ComboQRSize.Size = New System.Drawing.Size(147, 24)
        Me.ComboQRSize.TabIndex = 10
        '
        'lblQRSize
        '
        Me.lblQRSize.AutoSize = True
        Me.lblQRSize.Location = New System.Drawing.Point(13, 21)
        Me.lblQRSize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQRSize.Name = "lblQRSize"
        Me.lblQRSize.Size = New System.Drawing.Size(67, 16)
        Me.lblQRSize.TabIndex = 9
        Me.lblQRSize.Text = "lblQRSize"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.AutoSize = True
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(338, 467)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(125, 58)
        Me.btnSave.TabIndex = 18
        Me.btnSave.Text = "Save && Exit"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmQRCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(801, 530)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblQRHelp)
        Me.Controls.Add(Me.txtQRBody2)
        Me.Controls.Add(Me.lblQRBody2)
        Me.Controls.Add(Me.txtQRBody1)
        Me.Controls.Add(Me.lblQRBody1)
        Me.Controls.Add(Me.txtQRSbject)
        Me.Controls.Add(Me.lblQRMailSubject)
        Me.Controls.Add(Me.ComboQRSize)
        Me.Controls.Add(Me.lblQRSize)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmQRCode"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmQRCode"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblQRHelp As Label
    Friend WithEvents txtQRBody2 As TextBox
    Friend WithEvents lblQRBody2 As Label
    Friend WithEvents txtQRBody1 As TextBox
    Friend WithEvents lblQRBody1 As Label
    Friend WithEvents txtQRSbject As TextBox
    Friend WithEvents lblQRMailSubject As Label
    Friend WithEvents ComboQRSize As ComboBox
    Friend WithEvents lblQRSize As Label
    Friend WithEvents btnSave As Button
End Class
