<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchPortals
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
        Me.components = New System.ComponentModel.Container()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.dgvIP = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTimeOut = New System.Windows.Forms.Label()
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblSearchPortalsTimeout = New System.Windows.Forms.Label()
        Me.cboxTimeout = New System.Windows.Forms.ComboBox()
        Me.IP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Delay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocalIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AddPortal = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.SetupPortal = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colWebBrowser = New System.Windows.Forms.DataGridViewLinkColumn()
        CType(Me.dgvIP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(448, 7)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(144, 41)
        Me.btnSearch.TabIndex = 0
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'dgvIP
        '
        Me.dgvIP.AllowUserToAddRows = False
        Me.dgvIP.AllowUserToDeleteRows = False
        Me.dgvIP.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvIP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvIP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIP.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IP, Me.Ime, Me.Delay, Me.colLocalIP, Me.AddPortal, Me.SetupPortal, Me.colWebBrowser})
        Me.dgvIP.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvIP.Location = New System.Drawing.Point(0, 83)
        Me.dgvIP.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvIP.MultiSelect = False
        Me.dgvIP.Name = "dgvIP"
        Me.dgvIP.ReadOnly = True
        Me.dgvIP.RowHeadersVisible = False
        Me.dgvIP.Size = New System.Drawing.Size(872, 380)
        Me.dgvIP.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Scan port (default = 8000)"
        '
        'txtPort
        '
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtPort.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPort.Location = New System.Drawing.Point(340, 9)
        Me.txtPort.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPort.MaxLength = 5
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(101, 26)
        Me.txtPort.TabIndex = 3
        Me.txtPort.Text = "8000"
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtPassword.Location = New System.Drawing.Point(340, 43)
        Me.txtPassword.MaxLength = 8
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(101, 26)
        Me.txtPassword.TabIndex = 11
        Me.txtPassword.Text = "00000000"
        Me.txtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(188, 16)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Password (default = 00000000)"
        '
        'lblTimeOut
        '
        Me.lblTimeOut.AutoSize = True
        Me.lblTimeOut.BackColor = System.Drawing.Color.White
        Me.lblTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeOut.Location = New System.Drawing.Point(501, 52)
        Me.lblTimeOut.Name = "lblTimeOut"
        Me.lblTimeOut.Size = New System.Drawing.Size(32, 26)
        Me.lblTimeOut.TabIndex = 13
        Me.lblTimeOut.Tag = ""
        Me.lblTimeOut.Text = "20"
        Me.lblTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimeOut.Visible = False
        '
        'tmrTimeOut
        '
        Me.tmrTimeOut.Interval = 1
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(828, 21)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'lblSearchPortalsTimeout
        '
        Me.lblSearchPortalsTimeout.AutoSize = True
        Me.lblSearchPortalsTimeout.Location = New System.Drawing.Point(634, 21)
        Me.lblSearchPortalsTimeout.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSearchPortalsTimeout.Name = "lblSearchPortalsTimeout"
        Me.lblSearchPortalsTimeout.Size = New System.Drawing.Size(156, 16)
        Me.lblSearchPortalsTimeout.TabIndex = 159
        Me.lblSearchPortalsTimeout.Text = "lblSearchPortalsTimeout"
        '
        'cboxTimeout
        '
        Me.cboxTimeout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxTimeout.FormattingEnabled = True
        Me.cboxTimeout.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "60", "90", "120"})
        Me.cboxTimeout.Location = New System.Drawing.Point(677, 48)
        Me.cboxTimeout.Name = "cboxTimeout"
        Me.cboxTimeout.Size = New System.Drawing.Size(63, 24)
        Me.cboxTimeout.TabIndex = 160
        '
        'IP
        '
        Me.IP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.IP.HeaderText = "IP"
        Me.IP.MaxInputLength = 15
        Me.IP.Name = "IP"
        Me.IP.ReadOnly = True
        Me.IP.Width = 45
        '
        'Ime
        '
        Me.Ime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Ime.HeaderText = "Name"
        Me.Ime.MaxInputLength = 50
        Me.Ime.Name = "Ime"
        Me.Ime.ReadOnly = True
        '
        'Delay
        '
        Me.Delay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Delay.HeaderText = "Delay(ms)"
        Me.Delay.Name = "Delay"
        Me.Delay.ReadOnly = True
        Me.Delay.Width = 95
        '
        'colLocalIP
        '
        Me.colLocalIP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLocalIP.HeaderText = "Local IP"
        Me.colLocalIP.Name = "colLocalIP"
        Me.colLocalIP.ReadOnly = True
        Me.colLocalIP.Width = 81
        '
        'AddPortal
        '
        Me.AddPortal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.AddPortal.HeaderText = "Add"
        Me.AddPortal.Name = "AddPortal"
        Me.AddPortal.ReadOnly = True
        Me.AddPortal.Text = "+"
        Me.AddPortal.UseColumnTextForButtonValue = True
        Me.AddPortal.Width = 39
        '
        'SetupPortal
        '
        Me.SetupPortal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.SetupPortal.HeaderText = "Setup"
        Me.SetupPortal.Name = "SetupPortal"
        Me.SetupPortal.ReadOnly = True
        Me.SetupPortal.Width = 49
        '
        'colWebBrowser
        '
        Me.colWebBrowser.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colWebBrowser.HeaderText = "Web"
        Me.colWebBrowser.Name = "colWebBrowser"
        Me.colWebBrowser.ReadOnly = True
        Me.colWebBrowser.Width = 43
        '
        'frmSearchPortals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(872, 463)
        Me.Controls.Add(Me.cboxTimeout)
        Me.Controls.Add(Me.lblSearchPortalsTimeout)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblTimeOut)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvIP)
        Me.Controls.Add(Me.btnSearch)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchPortals"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Search portals"
        CType(Me.dgvIP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSearch As Button
    Friend WithEvents dgvIP As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPort As TextBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents lblTimeOut As Label
    Friend WithEvents tmrTimeOut As Timer
    Friend WithEvents btnHelp As Button
    Friend WithEvents lblSearchPortalsTimeout As Label
    Friend WithEvents cboxTimeout As ComboBox
    Friend WithEvents IP As DataGridViewTextBoxColumn
    Friend WithEvents Ime As DataGridViewTextBoxColumn
    Friend WithEvents Delay As DataGridViewTextBoxColumn
    Friend WithEvents colLocalIP As DataGridViewTextBoxColumn
    Friend WithEvents AddPortal As DataGridViewButtonColumn
    Friend WithEvents SetupPortal As DataGridViewButtonColumn
    Friend WithEvents colWebBrowser As DataGridViewLinkColumn
End Class
