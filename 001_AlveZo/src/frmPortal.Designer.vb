<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPortal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPortal))
        Me.lblPortalName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkNetwork = New System.Windows.Forms.CheckBox()
        Me.lblIPAddress = New System.Windows.Forms.Label()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.lblSerialPort = New System.Windows.Forms.Label()
        Me.cboCom = New System.Windows.Forms.ComboBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.txtIPPort = New System.Windows.Forms.TextBox()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.txtResponseTime = New System.Windows.Forms.TextBox()
        Me.lblResponseTime = New System.Windows.Forms.Label()
        Me.lblmS = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPortalName
        '
        Me.lblPortalName.AutoSize = True
        Me.lblPortalName.BackColor = System.Drawing.SystemColors.Control
        Me.lblPortalName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPortalName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPortalName.Location = New System.Drawing.Point(31, 48)
        Me.lblPortalName.Name = "lblPortalName"
        Me.lblPortalName.Size = New System.Drawing.Size(94, 16)
        Me.lblPortalName.TabIndex = 0
        Me.lblPortalName.Text = "lblPortalName"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(168, 42)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(272, 22)
        Me.txtName.TabIndex = 0
        '
        'chkNetwork
        '
        Me.chkNetwork.AutoSize = True
        Me.chkNetwork.BackColor = System.Drawing.SystemColors.Control
        Me.chkNetwork.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNetwork.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNetwork.Location = New System.Drawing.Point(30, 90)
        Me.chkNetwork.Name = "chkNetwork"
        Me.chkNetwork.Size = New System.Drawing.Size(97, 20)
        Me.chkNetwork.TabIndex = 1
        Me.chkNetwork.Text = "chkNetwork"
        Me.chkNetwork.UseVisualStyleBackColor = True
        '
        'lblIPAddress
        '
        Me.lblIPAddress.AutoSize = True
        Me.lblIPAddress.BackColor = System.Drawing.SystemColors.Control
        Me.lblIPAddress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIPAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIPAddress.Location = New System.Drawing.Point(31, 124)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(85, 16)
        Me.lblIPAddress.TabIndex = 3
        Me.lblIPAddress.Text = "lblIPAddress"
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPort.Location = New System.Drawing.Point(31, 159)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(46, 16)
        Me.lblPort.TabIndex = 4
        Me.lblPort.Text = "lblPort"
        '
        'lblSerialPort
        '
        Me.lblSerialPort.AutoSize = True
        Me.lblSerialPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblSerialPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSerialPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSerialPort.Location = New System.Drawing.Point(31, 193)
        Me.lblSerialPort.Name = "lblSerialPort"
        Me.lblSerialPort.Size = New System.Drawing.Size(81, 16)
        Me.lblSerialPort.TabIndex = 7
        Me.lblSerialPort.Text = "lblSerialPort"
        '
        'cboCom
        '
        Me.cboCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom.Location = New System.Drawing.Point(266, 190)
        Me.cboCom.Name = "cboCom"
        Me.cboCom.Size = New System.Drawing.Size(121, 24)
        Me.cboCom.TabIndex = 4
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNew.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNew.FlatAppearance.BorderSize = 0
        Me.btnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNew.Location = New System.Drawing.Point(168, 268)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(84, 86)
        Me.btnNew.TabIndex = 5
        Me.btnNew.Text = "btnNew"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnChange
        '
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.FlatAppearance.BorderSize = 0
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(181, 268)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(84, 86)
        Me.btnChange.TabIndex = 6
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'txtIPPort
        '
        Me.txtIPPort.Location = New System.Drawing.Point(266, 156)
        Me.txtIPPort.MaxLength = 5
        Me.txtIPPort.Name = "txtIPPort"
        Me.txtIPPort.Size = New System.Drawing.Size(121, 22)
        Me.txtIPPort.TabIndex = 3
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(168, 121)
        Me.txtIP.MaxLength = 40
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(272, 22)
        Me.txtIP.TabIndex = 2
        '
        'txtResponseTime
        '
        Me.txtResponseTime.Location = New System.Drawing.Point(266, 223)
        Me.txtResponseTime.MaxLength = 5
        Me.txtResponseTime.Name = "txtResponseTime"
        Me.txtResponseTime.Size = New System.Drawing.Size(72, 22)
        Me.txtResponseTime.TabIndex = 8
        Me.txtResponseTime.Text = "2000"
        '
        'lblResponseTime
        '
        Me.lblResponseTime.AutoSize = True
        Me.lblResponseTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblResponseTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblResponseTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblResponseTime.Location = New System.Drawing.Point(31, 226)
        Me.lblResponseTime.Name = "lblResponseTime"
        Me.lblResponseTime.Size = New System.Drawing.Size(116, 16)
        Me.lblResponseTime.TabIndex = 9
        Me.lblResponseTime.Text = "lblResponseTime"
        '
        'lblmS
        '
        Me.lblmS.AutoSize = True
        Me.lblmS.BackColor = System.Drawing.SystemColors.Control
        Me.lblmS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblmS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblmS.Location = New System.Drawing.Point(344, 226)
        Me.lblmS.Name = "lblmS"
        Me.lblmS.Size = New System.Drawing.Size(98, 16)
        Me.lblmS.TabIndex = 10
        Me.lblmS.Text = "(500 - 5000) mS"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(30, 322)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmPortal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(452, 366)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblmS)
        Me.Controls.Add(Me.txtResponseTime)
        Me.Controls.Add(Me.lblResponseTime)
        Me.Controls.Add(Me.txtIPPort)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.cboCom)
        Me.Controls.Add(Me.lblSerialPort)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.lblIPAddress)
        Me.Controls.Add(Me.chkNetwork)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblPortalName)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPortal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPortalName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkNetwork As System.Windows.Forms.CheckBox
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblSerialPort As System.Windows.Forms.Label
    Friend WithEvents cboCom As System.Windows.Forms.ComboBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents txtIPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents txtResponseTime As System.Windows.Forms.TextBox
    Friend WithEvents lblResponseTime As System.Windows.Forms.Label
    Friend WithEvents lblmS As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
