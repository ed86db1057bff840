<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirmwareUpdate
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
        Me.lblRevisionHistory = New System.Windows.Forms.Label()
        Me.pbFirmware = New System.Windows.Forms.ProgressBar()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.comboFirmware = New System.Windows.Forms.ComboBox()
        Me.lblFirmwareVersions = New System.Windows.Forms.Label()
        Me.lblFirmwareUpdateManual = New System.Windows.Forms.Label()
        Me.txtHistory = New System.Windows.Forms.RichTextBox()
        Me.txtManual = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'lblRevisionHistory
        '
        Me.lblRevisionHistory.AutoSize = True
        Me.lblRevisionHistory.ForeColor = System.Drawing.Color.Transparent
        Me.lblRevisionHistory.Location = New System.Drawing.Point(103, 52)
        Me.lblRevisionHistory.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblRevisionHistory.Name = "lblRevisionHistory"
        Me.lblRevisionHistory.Size = New System.Drawing.Size(116, 16)
        Me.lblRevisionHistory.TabIndex = 45
        Me.lblRevisionHistory.Text = "lblRevisionHistory"
        '
        'pbFirmware
        '
        Me.pbFirmware.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbFirmware.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pbFirmware.Location = New System.Drawing.Point(223, 441)
        Me.pbFirmware.Name = "pbFirmware"
        Me.pbFirmware.Size = New System.Drawing.Size(392, 27)
        Me.pbFirmware.Step = 1
        Me.pbFirmware.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbFirmware.TabIndex = 49
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.AutoSize = True
        Me.btnUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpdate.Location = New System.Drawing.Point(22, 441)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(80, 26)
        Me.btnUpdate.TabIndex = 50
        Me.btnUpdate.Text = "btnUpdate"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'lblCounter
        '
        Me.lblCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCounter.BackColor = System.Drawing.Color.Transparent
        Me.lblCounter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCounter.Location = New System.Drawing.Point(395, 444)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(48, 21)
        Me.lblCounter.TabIndex = 51
        Me.lblCounter.Text = "0"
        Me.lblCounter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.comboFirmware.Location = New System.Drawing.Point(266, 14)
        Me.comboFirmware.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.comboFirmware.MaxDropDownItems = 4
        Me.comboFirmware.Name = "comboFirmware"
        Me.comboFirmware.Size = New System.Drawing.Size(123, 25)
        Me.comboFirmware.TabIndex = 53
        '
        'lblFirmwareVersions
        '
        Me.lblFirmwareVersions.AutoSize = True
        Me.lblFirmwareVersions.ForeColor = System.Drawing.Color.Transparent
        Me.lblFirmwareVersions.Location = New System.Drawing.Point(14, 18)
        Me.lblFirmwareVersions.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblFirmwareVersions.Name = "lblFirmwareVersions"
        Me.lblFirmwareVersions.Size = New System.Drawing.Size(129, 16)
        Me.lblFirmwareVersions.TabIndex = 54
        Me.lblFirmwareVersions.Text = "lblFirmwareVersions"
        '
        'lblFirmwareUpdateManual
        '
        Me.lblFirmwareUpdateManual.AutoSize = True
        Me.lblFirmwareUpdateManual.ForeColor = System.Drawing.Color.Transparent
        Me.lblFirmwareUpdateManual.Location = New System.Drawing.Point(395, 52)
        Me.lblFirmwareUpdateManual.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblFirmwareUpdateManual.Name = "lblFirmwareUpdateManual"
        Me.lblFirmwareUpdateManual.Size = New System.Drawing.Size(165, 16)
        Me.lblFirmwareUpdateManual.TabIndex = 55
        Me.lblFirmwareUpdateManual.Text = "lblFirmwareUpdateManual"
        '
        'txtHistory
        '
        Me.txtHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHistory.Location = New System.Drawing.Point(17, 82)
        Me.txtHistory.Name = "txtHistory"
        Me.txtHistory.Size = New System.Drawing.Size(292, 343)
        Me.txtHistory.TabIndex = 56
        Me.txtHistory.Text = ""
        '
        'txtManual
        '
        Me.txtManual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtManual.Location = New System.Drawing.Point(325, 82)
        Me.txtManual.Name = "txtManual"
        Me.txtManual.Size = New System.Drawing.Size(290, 343)
        Me.txtManual.TabIndex = 57
        Me.txtManual.Text = ""
        '
        'FirmwareUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(627, 488)
        Me.Controls.Add(Me.txtManual)
        Me.Controls.Add(Me.txtHistory)
        Me.Controls.Add(Me.lblFirmwareUpdateManual)
        Me.Controls.Add(Me.lblFirmwareVersions)
        Me.Controls.Add(Me.comboFirmware)
        Me.Controls.Add(Me.lblCounter)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.pbFirmware)
        Me.Controls.Add(Me.lblRevisionHistory)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FirmwareUpdate"
        Me.Text = "FirmwareUpdate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRevisionHistory As System.Windows.Forms.Label
    Friend WithEvents pbFirmware As System.Windows.Forms.ProgressBar
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblCounter As System.Windows.Forms.Label
    Friend WithEvents comboFirmware As System.Windows.Forms.ComboBox
    Friend WithEvents lblFirmwareVersions As System.Windows.Forms.Label
    Friend WithEvents lblFirmwareUpdateManual As System.Windows.Forms.Label
    Friend WithEvents txtHistory As System.Windows.Forms.RichTextBox
    Friend WithEvents txtManual As System.Windows.Forms.RichTextBox
End Class
