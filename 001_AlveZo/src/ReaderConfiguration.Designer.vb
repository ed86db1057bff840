<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReaderConfiguration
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
        Me.lblCardType = New System.Windows.Forms.Label()
        Me.ComboCardTypes = New System.Windows.Forms.ComboBox()
        Me.ComboBoxEM400 = New System.Windows.Forms.ComboBox()
        Me.lblEMFreq = New System.Windows.Forms.Label()
        Me.lblMifareSecurity = New System.Windows.Forms.Label()
        Me.ComboMifareMode = New System.Windows.Forms.ComboBox()
        Me.CheckMifare7to4 = New System.Windows.Forms.CheckBox()
        Me.comboBitCount = New System.Windows.Forms.ComboBox()
        Me.lblIDBitCount = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.lblMifare7to4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCardType
        '
        Me.lblCardType.AutoSize = True
        Me.lblCardType.ForeColor = System.Drawing.Color.Transparent
        Me.lblCardType.Location = New System.Drawing.Point(14, 20)
        Me.lblCardType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCardType.Name = "lblCardType"
        Me.lblCardType.Size = New System.Drawing.Size(82, 16)
        Me.lblCardType.TabIndex = 0
        Me.lblCardType.Text = "lblCardType"
        '
        'ComboCardTypes
        '
        Me.ComboCardTypes.DisplayMember = "Key"
        Me.ComboCardTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ComboCardTypes.FormattingEnabled = True
        Me.ComboCardTypes.Location = New System.Drawing.Point(283, 11)
        Me.ComboCardTypes.Name = "ComboCardTypes"
        Me.ComboCardTypes.Size = New System.Drawing.Size(320, 25)
        Me.ComboCardTypes.TabIndex = 1
        Me.ComboCardTypes.ValueMember = "Value"
        '
        'ComboBoxEM400
        '
        Me.ComboBoxEM400.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxEM400.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxEM400.DropDownHeight = 174
        Me.ComboBoxEM400.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEM400.DropDownWidth = 121
        Me.ComboBoxEM400.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ComboBoxEM400.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboBoxEM400.FormattingEnabled = True
        Me.ComboBoxEM400.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ComboBoxEM400.IntegralHeight = False
        Me.ComboBoxEM400.ItemHeight = 17
        Me.ComboBoxEM400.Items.AddRange(New Object() {"125.00", "125.98", "126.98", "128.00", "129.00 (HID Default)", "130.00", "131.10", "132.23 (EM4100 default)", "133.33", "134.45", "135.60", "136.75", "137.90", "139.10", "140.40"})
        Me.ComboBoxEM400.Location = New System.Drawing.Point(283, 42)
        Me.ComboBoxEM400.MaxDropDownItems = 4
        Me.ComboBoxEM400.Name = "ComboBoxEM400"
        Me.ComboBoxEM400.Size = New System.Drawing.Size(230, 25)
        Me.ComboBoxEM400.TabIndex = 3
        '
        'lblEMFreq
        '
        Me.lblEMFreq.AutoSize = True
        Me.lblEMFreq.ForeColor = System.Drawing.Color.Transparent
        Me.lblEMFreq.Location = New System.Drawing.Point(14, 48)
        Me.lblEMFreq.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEMFreq.Name = "lblEMFreq"
        Me.lblEMFreq.Size = New System.Drawing.Size(69, 16)
        Me.lblEMFreq.TabIndex = 4
        Me.lblEMFreq.Text = "lblEMFreq"
        '
        'lblMifareSecurity
        '
        Me.lblMifareSecurity.AutoSize = True
        Me.lblMifareSecurity.ForeColor = System.Drawing.Color.Transparent
        Me.lblMifareSecurity.Location = New System.Drawing.Point(14, 76)
        Me.lblMifareSecurity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMifareSecurity.Name = "lblMifareSecurity"
        Me.lblMifareSecurity.Size = New System.Drawing.Size(106, 16)
        Me.lblMifareSecurity.TabIndex = 5
        Me.lblMifareSecurity.Text = "lblMifareSecurity"
        '
        'ComboMifareMode
        '
        Me.ComboMifareMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboMifareMode.DisplayMember = "Key"
        Me.ComboMifareMode.DropDownHeight = 174
        Me.ComboMifareMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMifareMode.DropDownWidth = 121
        Me.ComboMifareMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ComboMifareMode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboMifareMode.FormattingEnabled = True
        Me.ComboMifareMode.IntegralHeight = False
        Me.ComboMifareMode.ItemHeight = 17
        Me.ComboMifareMode.Location = New System.Drawing.Point(283, 73)
        Me.ComboMifareMode.MaxDropDownItems = 4
        Me.ComboMifareMode.Name = "ComboMifareMode"
        Me.ComboMifareMode.Size = New System.Drawing.Size(241, 25)
        Me.ComboMifareMode.TabIndex = 35
        Me.ComboMifareMode.ValueMember = "Value"
        '
        'CheckMifare7to4
        '
        Me.CheckMifare7to4.AutoSize = True
        Me.CheckMifare7to4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckMifare7to4.ForeColor = System.Drawing.Color.White
        Me.CheckMifare7to4.Location = New System.Drawing.Point(283, 104)
        Me.CheckMifare7to4.MaximumSize = New System.Drawing.Size(282, 0)
        Me.CheckMifare7to4.Name = "CheckMifare7to4"
        Me.CheckMifare7to4.Size = New System.Drawing.Size(15, 14)
        Me.CheckMifare7to4.TabIndex = 38
        Me.CheckMifare7to4.UseVisualStyleBackColor = True
        '
        'comboBitCount
        '
        Me.comboBitCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.comboBitCount.DisplayMember = "Key"
        Me.comboBitCount.DropDownHeight = 174
        Me.comboBitCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBitCount.DropDownWidth = 121
        Me.comboBitCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.comboBitCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.comboBitCount.FormattingEnabled = True
        Me.comboBitCount.IntegralHeight = False
        Me.comboBitCount.ItemHeight = 17
        Me.comboBitCount.Location = New System.Drawing.Point(283, 195)
        Me.comboBitCount.MaxDropDownItems = 4
        Me.comboBitCount.Name = "comboBitCount"
        Me.comboBitCount.Size = New System.Drawing.Size(309, 25)
        Me.comboBitCount.TabIndex = 64
        Me.comboBitCount.ValueMember = "Value"
        '
        'lblIDBitCount
        '
        Me.lblIDBitCount.AutoSize = True
        Me.lblIDBitCount.ForeColor = System.Drawing.Color.Transparent
        Me.lblIDBitCount.Location = New System.Drawing.Point(14, 198)
        Me.lblIDBitCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIDBitCount.Name = "lblIDBitCount"
        Me.lblIDBitCount.Size = New System.Drawing.Size(83, 16)
        Me.lblIDBitCount.TabIndex = 65
        Me.lblIDBitCount.Text = "lblIDBitCount"
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.AutoSize = True
        Me.btnUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpdate.ForeColor = System.Drawing.Color.White
        Me.btnUpdate.Location = New System.Drawing.Point(22, 441)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(105, 26)
        Me.btnUpdate.TabIndex = 66
        Me.btnUpdate.Text = "Update reader"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'lblMifare7to4
        '
        Me.lblMifare7to4.AutoSize = True
        Me.lblMifare7to4.ForeColor = System.Drawing.Color.Transparent
        Me.lblMifare7to4.Location = New System.Drawing.Point(14, 104)
        Me.lblMifare7to4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMifare7to4.MaximumSize = New System.Drawing.Size(260, 0)
        Me.lblMifare7to4.Name = "lblMifare7to4"
        Me.lblMifare7to4.Size = New System.Drawing.Size(83, 16)
        Me.lblMifare7to4.TabIndex = 68
        Me.lblMifare7to4.Text = "lblMifare7to4"
        '
        'ReaderConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(627, 488)
        Me.Controls.Add(Me.lblMifare7to4)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblIDBitCount)
        Me.Controls.Add(Me.comboBitCount)
        Me.Controls.Add(Me.CheckMifare7to4)
        Me.Controls.Add(Me.ComboMifareMode)
        Me.Controls.Add(Me.lblMifareSecurity)
        Me.Controls.Add(Me.lblEMFreq)
        Me.Controls.Add(Me.ComboBoxEM400)
        Me.Controls.Add(Me.ComboCardTypes)
        Me.Controls.Add(Me.lblCardType)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ReaderConfiguration"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCardType As System.Windows.Forms.Label
    Friend WithEvents ComboCardTypes As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxEM400 As System.Windows.Forms.ComboBox
    Friend WithEvents lblEMFreq As System.Windows.Forms.Label
    Friend WithEvents lblMifareSecurity As System.Windows.Forms.Label
    Friend WithEvents ComboMifareMode As System.Windows.Forms.ComboBox
    Friend WithEvents CheckMifare7to4 As System.Windows.Forms.CheckBox
    Friend WithEvents comboBitCount As System.Windows.Forms.ComboBox
    Friend WithEvents lblIDBitCount As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblMifare7to4 As System.Windows.Forms.Label
End Class
