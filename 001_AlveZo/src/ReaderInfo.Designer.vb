<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReaderInfo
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblFWVersion = New System.Windows.Forms.Label()
        Me.lblHWVersion = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblUsedCredit = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblConcept = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Firmware version"
        '
        'lblFWVersion
        '
        Me.lblFWVersion.BackColor = System.Drawing.Color.White
        Me.lblFWVersion.ForeColor = System.Drawing.Color.Black
        Me.lblFWVersion.Location = New System.Drawing.Point(283, 50)
        Me.lblFWVersion.Name = "lblFWVersion"
        Me.lblFWVersion.Size = New System.Drawing.Size(76, 16)
        Me.lblFWVersion.TabIndex = 1
        '
        'lblHWVersion
        '
        Me.lblHWVersion.BackColor = System.Drawing.Color.White
        Me.lblHWVersion.ForeColor = System.Drawing.Color.Black
        Me.lblHWVersion.Location = New System.Drawing.Point(283, 80)
        Me.lblHWVersion.Name = "lblHWVersion"
        Me.lblHWVersion.Size = New System.Drawing.Size(76, 16)
        Me.lblHWVersion.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Hardware version"
        '
        'lblProductCode
        '
        Me.lblProductCode.BackColor = System.Drawing.Color.White
        Me.lblProductCode.ForeColor = System.Drawing.Color.Black
        Me.lblProductCode.Location = New System.Drawing.Point(283, 110)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(76, 16)
        Me.lblProductCode.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Product code"
        '
        'lblUsedCredit
        '
        Me.lblUsedCredit.BackColor = System.Drawing.Color.White
        Me.lblUsedCredit.ForeColor = System.Drawing.Color.Black
        Me.lblUsedCredit.Location = New System.Drawing.Point(283, 140)
        Me.lblUsedCredit.Name = "lblUsedCredit"
        Me.lblUsedCredit.Size = New System.Drawing.Size(76, 16)
        Me.lblUsedCredit.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Used credit"
        '
        'lblCredit
        '
        Me.lblCredit.BackColor = System.Drawing.Color.White
        Me.lblCredit.ForeColor = System.Drawing.Color.Black
        Me.lblCredit.Location = New System.Drawing.Point(283, 170)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(76, 16)
        Me.lblCredit.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Credit"
        '
        'lblConcept
        '
        Me.lblConcept.BackColor = System.Drawing.Color.White
        Me.lblConcept.ForeColor = System.Drawing.Color.Black
        Me.lblConcept.Location = New System.Drawing.Point(283, 20)
        Me.lblConcept.Name = "lblConcept"
        Me.lblConcept.Size = New System.Drawing.Size(294, 16)
        Me.lblConcept.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Concept"
        '
        'ReaderInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(627, 488)
        Me.Controls.Add(Me.lblConcept)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCredit)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblUsedCredit)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblProductCode)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblHWVersion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblFWVersion)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ReaderInfo"
        Me.Text = "ReaderInfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents lblFWVersion As Label
    Friend WithEvents lblHWVersion As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblProductCode As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblUsedCredit As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblCredit As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblConcept As Label
    Friend WithEvents Label7 As Label
End Class
