<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not IsNothing(scSmtpClient) Then scSmtpClient.Dispose()
        If Not IsNothing(emailMessage) Then emailMessage.Dispose()
        If Not IsNothing(attachmentReport) Then attachmentReport.Dispose()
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrTACalculate = New System.Windows.Forms.Timer(Me.components)
        Me.tmrWatchDog = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPreventSleep = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnGenerateVideoMessage = New System.Windows.Forms.Button()
        Me.lblLicense = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(32, 19)
        '
        'tmrTACalculate
        '
        Me.tmrTACalculate.Enabled = True
        Me.tmrTACalculate.Interval = 3600000
        '
        'tmrWatchDog
        '
        Me.tmrWatchDog.Enabled = True
        Me.tmrWatchDog.Interval = 300000
        '
        'tmrPreventSleep
        '
        Me.tmrPreventSleep.Enabled = True
        Me.tmrPreventSleep.Interval = 30000
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(19, 78)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(154, 19)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "btnAdd1000Events"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(19, 32)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(2)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(259, 20)
        Me.DateTimePicker1.TabIndex = 1
        Me.DateTimePicker1.Value = New Date(2014, 1, 14, 0, 0, 0, 0)
        Me.DateTimePicker1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(19, 55)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(110, 20)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "1000"
        Me.TextBox1.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 218)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(799, 19)
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Visible = False
        '
        'btnGenerateVideoMessage
        '
        Me.btnGenerateVideoMessage.AutoSize = True
        Me.btnGenerateVideoMessage.Location = New System.Drawing.Point(356, 32)
        Me.btnGenerateVideoMessage.Margin = New System.Windows.Forms.Padding(2)
        Me.btnGenerateVideoMessage.Name = "btnGenerateVideoMessage"
        Me.btnGenerateVideoMessage.Size = New System.Drawing.Size(146, 23)
        Me.btnGenerateVideoMessage.TabIndex = 4
        Me.btnGenerateVideoMessage.Text = "btnGenerateVideoMessage"
        Me.btnGenerateVideoMessage.UseVisualStyleBackColor = True
        Me.btnGenerateVideoMessage.Visible = False
        '
        'lblLicense
        '
        Me.lblLicense.AutoSize = True
        Me.lblLicense.Location = New System.Drawing.Point(16, 9)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(44, 13)
        Me.lblLicense.TabIndex = 5
        Me.lblLicense.Text = "License"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(799, 237)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.btnGenerateVideoMessage)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Portal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrTACalculate As System.Windows.Forms.Timer
    Friend WithEvents tmrWatchDog As System.Windows.Forms.Timer
    Friend WithEvents tmrPreventSleep As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnGenerateVideoMessage As Button
    Friend WithEvents lblLicense As Label
End Class
