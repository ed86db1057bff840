<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServers))
        Me.dgvServers = New System.Windows.Forms.DataGridView()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbDefaultServer = New System.Windows.Forms.ComboBox()
        Me.lblDefaultServer = New System.Windows.Forms.Label()
        Me.gbServerParameters = New System.Windows.Forms.GroupBox()
        Me.chkLocal = New System.Windows.Forms.CheckBox()
        Me.chkAutoLogon = New System.Windows.Forms.CheckBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblOperator = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.btnClearCache = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        CType(Me.dgvServers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbServerParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvServers
        '
        Me.dgvServers.AllowUserToAddRows = False
        Me.dgvServers.AllowUserToDeleteRows = False
        Me.dgvServers.AllowUserToResizeRows = False
        Me.dgvServers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvServers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName})
        Me.dgvServers.Location = New System.Drawing.Point(12, 76)
        Me.dgvServers.MultiSelect = False
        Me.dgvServers.Name = "dgvServers"
        Me.dgvServers.ReadOnly = True
        Me.dgvServers.RowHeadersVisible = False
        Me.dgvServers.Size = New System.Drawing.Size(236, 368)
        Me.dgvServers.TabIndex = 0
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        '
        'cbDefaultServer
        '
        Me.cbDefaultServer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDefaultServer.FormattingEnabled = True
        Me.cbDefaultServer.Location = New System.Drawing.Point(12, 38)
        Me.cbDefaultServer.Name = "cbDefaultServer"
        Me.cbDefaultServer.Size = New System.Drawing.Size(236, 21)
        Me.cbDefaultServer.TabIndex = 1
        '
        'lblDefaultServer
        '
        Me.lblDefaultServer.AutoSize = True
        Me.lblDefaultServer.Location = New System.Drawing.Point(12, 22)
        Me.lblDefaultServer.Name = "lblDefaultServer"
        Me.lblDefaultServer.Size = New System.Drawing.Size(94, 13)
        Me.lblDefaultServer.TabIndex = 2
        Me.lblDefaultServer.Text = "Set Default Server"
        '
        'gbServerParameters
        '
        Me.gbServerParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbServerParameters.Controls.Add(Me.chkLocal)
        Me.gbServerParameters.Controls.Add(Me.chkAutoLogon)
        Me.gbServerParameters.Controls.Add(Me.txtPassword)
        Me.gbServerParameters.Controls.Add(Me.lblPassword)
        Me.gbServerParameters.Controls.Add(Me.txtUser)
        Me.gbServerParameters.Controls.Add(Me.lblOperator)
        Me.gbServerParameters.Controls.Add(Me.txtPort)
        Me.gbServerParameters.Controls.Add(Me.lblPort)
        Me.gbServerParameters.Controls.Add(Me.txtIP)
        Me.gbServerParameters.Controls.Add(Me.lblIP)
        Me.gbServerParameters.Controls.Add(Me.txtName)
        Me.gbServerParameters.Controls.Add(Me.lblName)
        Me.gbServerParameters.Enabled = False
        Me.gbServerParameters.Location = New System.Drawing.Point(254, 29)
        Me.gbServerParameters.Name = "gbServerParameters"
        Me.gbServerParameters.Size = New System.Drawing.Size(402, 263)
        Me.gbServerParameters.TabIndex = 3
        Me.gbServerParameters.TabStop = False
        Me.gbServerParameters.Text = "Server Parameters"
        '
        'chkLocal
        '
        Me.chkLocal.AutoSize = True
        Me.chkLocal.Location = New System.Drawing.Point(155, 62)
        Me.chkLocal.Name = "chkLocal"
        Me.chkLocal.Size = New System.Drawing.Size(63, 17)
        Me.chkLocal.TabIndex = 11
        Me.chkLocal.Text = "This PC"
        Me.chkLocal.UseVisualStyleBackColor = True
        '
        'chkAutoLogon
        '
        Me.chkAutoLogon.AutoSize = True
        Me.chkAutoLogon.Location = New System.Drawing.Point(10, 150)
        Me.chkAutoLogon.Name = "chkAutoLogon"
        Me.chkAutoLogon.Size = New System.Drawing.Size(81, 17)
        Me.chkAutoLogon.TabIndex = 10
        Me.chkAutoLogon.Tag = ""
        Me.chkAutoLogon.Text = "Auto Logon"
        Me.chkAutoLogon.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.Location = New System.Drawing.Point(7, 232)
        Me.txtPassword.MaxLength = 32
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(389, 20)
        Me.txtPassword.TabIndex = 9
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(7, 215)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 8
        Me.lblPassword.Text = "Password"
        '
        'txtUser
        '
        Me.txtUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUser.Location = New System.Drawing.Point(7, 188)
        Me.txtUser.MaxLength = 20
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(389, 20)
        Me.txtUser.TabIndex = 7
        '
        'lblOperator
        '
        Me.lblOperator.AutoSize = True
        Me.lblOperator.Location = New System.Drawing.Point(6, 172)
        Me.lblOperator.Name = "lblOperator"
        Me.lblOperator.Size = New System.Drawing.Size(48, 13)
        Me.lblOperator.TabIndex = 6
        Me.lblOperator.Text = "Operator"
        '
        'txtPort
        '
        Me.txtPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPort.Location = New System.Drawing.Point(7, 124)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(389, 20)
        Me.txtPort.TabIndex = 5
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(7, 107)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(89, 13)
        Me.lblPort.TabIndex = 4
        Me.lblPort.Text = "Port (Events port)"
        '
        'txtIP
        '
        Me.txtIP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP.Location = New System.Drawing.Point(10, 80)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(386, 20)
        Me.txtIP.TabIndex = 3
        '
        'lblIP
        '
        Me.lblIP.AutoSize = True
        Me.lblIP.Location = New System.Drawing.Point(7, 63)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(58, 13)
        Me.lblIP.TabIndex = 2
        Me.lblIP.Text = "IP Address"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(10, 38)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(386, 20)
        Me.txtName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(7, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(97, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name (Description)"
        '
        'btnClearCache
        '
        Me.btnClearCache.Location = New System.Drawing.Point(261, 298)
        Me.btnClearCache.Name = "btnClearCache"
        Me.btnClearCache.Size = New System.Drawing.Size(240, 44)
        Me.btnClearCache.TabIndex = 11
        Me.btnClearCache.Text = "Clear local cache"
        Me.btnClearCache.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(261, 368)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(84, 58)
        Me.btnNew.TabIndex = 4
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(351, 368)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(84, 58)
        Me.btnEdit.TabIndex = 5
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(441, 368)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 58)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(531, 368)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(84, 58)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(351, 441)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(174, 50)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save && Exit"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(12, 467)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 166
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmServers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(668, 511)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClearCache)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.gbServerParameters)
        Me.Controls.Add(Me.lblDefaultServer)
        Me.Controls.Add(Me.cbDefaultServer)
        Me.Controls.Add(Me.dgvServers)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmServers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Servers"
        CType(Me.dgvServers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbServerParameters.ResumeLayout(False)
        Me.gbServerParameters.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvServers As DataGridView
    Friend WithEvents cbDefaultServer As ComboBox
    Friend WithEvents lblDefaultServer As Label
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents gbServerParameters As GroupBox
    Friend WithEvents chkAutoLogon As CheckBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents lblPassword As Label
    Friend WithEvents txtUser As TextBox
    Friend WithEvents lblOperator As Label
    Friend WithEvents txtPort As TextBox
    Friend WithEvents lblPort As Label
    Friend WithEvents txtIP As TextBox
    Friend WithEvents lblIP As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents lblName As Label
    Friend WithEvents btnNew As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnClearCache As Button
    Friend WithEvents chkLocal As CheckBox
    Friend WithEvents btnHelp As Button
End Class
