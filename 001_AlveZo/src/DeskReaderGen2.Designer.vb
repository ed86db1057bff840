<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeskReaderGen2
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
        Me.PanelLeftMenu = New System.Windows.Forms.Panel()
        Me.PanelSecureSetup = New System.Windows.Forms.Panel()
        Me.btnGetInfo = New System.Windows.Forms.Button()
        Me.btnFirmwareUpdate = New System.Windows.Forms.Button()
        Me.btnCommands = New System.Windows.Forms.Button()
        Me.PanelConfiguration = New System.Windows.Forms.Panel()
        Me.ButtonGeneralSettings = New System.Windows.Forms.Button()
        Me.btnConfiguration = New System.Windows.Forms.Button()
        Me.PanelDevice = New System.Windows.Forms.Panel()
        Me.lblComPort = New System.Windows.Forms.Label()
        Me.lblSerialPort = New System.Windows.Forms.Label()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelLeftMenu.SuspendLayout()
        Me.PanelSecureSetup.SuspendLayout()
        Me.PanelConfiguration.SuspendLayout()
        Me.PanelDevice.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLeftMenu
        '
        Me.PanelLeftMenu.AutoScroll = True
        Me.PanelLeftMenu.Controls.Add(Me.PanelSecureSetup)
        Me.PanelLeftMenu.Controls.Add(Me.btnCommands)
        Me.PanelLeftMenu.Controls.Add(Me.PanelConfiguration)
        Me.PanelLeftMenu.Controls.Add(Me.btnConfiguration)
        Me.PanelLeftMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeftMenu.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeftMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelLeftMenu.Name = "PanelLeftMenu"
        Me.PanelLeftMenu.Size = New System.Drawing.Size(191, 511)
        Me.PanelLeftMenu.TabIndex = 0
        '
        'PanelSecureSetup
        '
        Me.PanelSecureSetup.Controls.Add(Me.btnGetInfo)
        Me.PanelSecureSetup.Controls.Add(Me.btnFirmwareUpdate)
        Me.PanelSecureSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSecureSetup.Location = New System.Drawing.Point(0, 130)
        Me.PanelSecureSetup.Name = "PanelSecureSetup"
        Me.PanelSecureSetup.Size = New System.Drawing.Size(191, 381)
        Me.PanelSecureSetup.TabIndex = 4
        '
        'btnGetInfo
        '
        Me.btnGetInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.btnGetInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnGetInfo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.btnGetInfo.FlatAppearance.BorderSize = 0
        Me.btnGetInfo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnGetInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGetInfo.Location = New System.Drawing.Point(0, 40)
        Me.btnGetInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGetInfo.Name = "btnGetInfo"
        Me.btnGetInfo.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btnGetInfo.Size = New System.Drawing.Size(191, 40)
        Me.btnGetInfo.TabIndex = 3
        Me.btnGetInfo.Text = "btnGetInfo"
        Me.btnGetInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetInfo.UseVisualStyleBackColor = False
        '
        'btnFirmwareUpdate
        '
        Me.btnFirmwareUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.btnFirmwareUpdate.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnFirmwareUpdate.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.btnFirmwareUpdate.FlatAppearance.BorderSize = 0
        Me.btnFirmwareUpdate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnFirmwareUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFirmwareUpdate.Location = New System.Drawing.Point(0, 0)
        Me.btnFirmwareUpdate.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFirmwareUpdate.Name = "btnFirmwareUpdate"
        Me.btnFirmwareUpdate.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btnFirmwareUpdate.Size = New System.Drawing.Size(191, 40)
        Me.btnFirmwareUpdate.TabIndex = 2
        Me.btnFirmwareUpdate.Text = "btnFirmwareUpdate"
        Me.btnFirmwareUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFirmwareUpdate.UseVisualStyleBackColor = False
        Me.btnFirmwareUpdate.Visible = False
        '
        'btnCommands
        '
        Me.btnCommands.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.btnCommands.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCommands.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.btnCommands.FlatAppearance.BorderSize = 0
        Me.btnCommands.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnCommands.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCommands.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCommands.Location = New System.Drawing.Point(0, 85)
        Me.btnCommands.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCommands.Name = "btnCommands"
        Me.btnCommands.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnCommands.Size = New System.Drawing.Size(191, 45)
        Me.btnCommands.TabIndex = 3
        Me.btnCommands.Text = "btnCommands"
        Me.btnCommands.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCommands.UseVisualStyleBackColor = False
        '
        'PanelConfiguration
        '
        Me.PanelConfiguration.AutoSize = True
        Me.PanelConfiguration.Controls.Add(Me.ButtonGeneralSettings)
        Me.PanelConfiguration.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelConfiguration.Location = New System.Drawing.Point(0, 45)
        Me.PanelConfiguration.Name = "PanelConfiguration"
        Me.PanelConfiguration.Size = New System.Drawing.Size(191, 40)
        Me.PanelConfiguration.TabIndex = 2
        '
        'ButtonGeneralSettings
        '
        Me.ButtonGeneralSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.ButtonGeneralSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonGeneralSettings.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.ButtonGeneralSettings.FlatAppearance.BorderSize = 0
        Me.ButtonGeneralSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ButtonGeneralSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGeneralSettings.Location = New System.Drawing.Point(0, 0)
        Me.ButtonGeneralSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonGeneralSettings.Name = "ButtonGeneralSettings"
        Me.ButtonGeneralSettings.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.ButtonGeneralSettings.Size = New System.Drawing.Size(191, 40)
        Me.ButtonGeneralSettings.TabIndex = 2
        Me.ButtonGeneralSettings.Text = "ButtonGeneralSettings"
        Me.ButtonGeneralSettings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonGeneralSettings.UseVisualStyleBackColor = False
        '
        'btnConfiguration
        '
        Me.btnConfiguration.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.btnConfiguration.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnConfiguration.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.btnConfiguration.FlatAppearance.BorderSize = 0
        Me.btnConfiguration.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.btnConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfiguration.Location = New System.Drawing.Point(0, 0)
        Me.btnConfiguration.Margin = New System.Windows.Forms.Padding(4)
        Me.btnConfiguration.Name = "btnConfiguration"
        Me.btnConfiguration.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnConfiguration.Size = New System.Drawing.Size(191, 45)
        Me.btnConfiguration.TabIndex = 1
        Me.btnConfiguration.Text = "btnConfiguration"
        Me.btnConfiguration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfiguration.UseVisualStyleBackColor = False
        '
        'PanelDevice
        '
        Me.PanelDevice.AutoSize = True
        Me.PanelDevice.Controls.Add(Me.lblComPort)
        Me.PanelDevice.Controls.Add(Me.lblSerialPort)
        Me.PanelDevice.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelDevice.Location = New System.Drawing.Point(191, 488)
        Me.PanelDevice.Name = "PanelDevice"
        Me.PanelDevice.Size = New System.Drawing.Size(627, 23)
        Me.PanelDevice.TabIndex = 1
        '
        'lblComPort
        '
        Me.lblComPort.AutoSize = True
        Me.lblComPort.Location = New System.Drawing.Point(163, 7)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(61, 16)
        Me.lblComPort.TabIndex = 1
        Me.lblComPort.Text = "Com port"
        '
        'lblSerialPort
        '
        Me.lblSerialPort.AutoSize = True
        Me.lblSerialPort.Location = New System.Drawing.Point(8, 7)
        Me.lblSerialPort.Name = "lblSerialPort"
        Me.lblSerialPort.Size = New System.Drawing.Size(80, 16)
        Me.lblSerialPort.TabIndex = 0
        Me.lblSerialPort.Text = "lblSerialPort"
        '
        'PanelMain
        '
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(191, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(627, 488)
        Me.PanelMain.TabIndex = 2
        Me.PanelMain.Tag = "x"
        '
        'DeskReaderGen2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(818, 511)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelDevice)
        Me.Controls.Add(Me.PanelLeftMenu)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "DeskReaderGen2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DeskReaderGen2"
        Me.PanelLeftMenu.ResumeLayout(False)
        Me.PanelLeftMenu.PerformLayout()
        Me.PanelSecureSetup.ResumeLayout(False)
        Me.PanelConfiguration.ResumeLayout(False)
        Me.PanelDevice.ResumeLayout(False)
        Me.PanelDevice.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelLeftMenu As Panel
    Friend WithEvents btnConfiguration As Button
    Friend WithEvents PanelDevice As Panel
    Friend WithEvents PanelMain As Panel
    Friend WithEvents lblComPort As Label
    Friend WithEvents lblSerialPort As Label
    Friend WithEvents PanelConfiguration As Panel
    Friend WithEvents ButtonGeneralSettings As Button
    Friend WithEvents btnCommands As Button
    Friend WithEvents PanelSecureSetup As Panel
    Friend WithEvents btnFirmwareUpdate As Button
    Friend WithEvents btnGetInfo As Button
End Class
