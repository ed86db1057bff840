<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSearchDevices
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchDevices))
        Me.dgvDevices = New System.Windows.Forms.DataGridView()
        Me.btnSaerch = New System.Windows.Forms.Button()
        Me.rbReaders = New System.Windows.Forms.RadioButton()
        Me.rbControllers = New System.Windows.Forms.RadioButton()
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.lblTimeOut = New System.Windows.Forms.Label()
        Me.Serial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtFirmware = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdd = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.dgvDevices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvDevices
        '
        Me.dgvDevices.AllowUserToAddRows = False
        Me.dgvDevices.AllowUserToDeleteRows = False
        Me.dgvDevices.AllowUserToOrderColumns = True
        Me.dgvDevices.AllowUserToResizeRows = False
        Me.dgvDevices.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.dgvDevices.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvDevices.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDevices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDevices.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Serial, Me.Type, Me.txtFirmware, Me.colName, Me.colAdd})
        Me.dgvDevices.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvDevices.Location = New System.Drawing.Point(0, 70)
        Me.dgvDevices.MaximumSize = New System.Drawing.Size(1000, 1000)
        Me.dgvDevices.MinimumSize = New System.Drawing.Size(100, 100)
        Me.dgvDevices.Name = "dgvDevices"
        Me.dgvDevices.ReadOnly = True
        Me.dgvDevices.RowHeadersVisible = False
        Me.dgvDevices.Size = New System.Drawing.Size(755, 409)
        Me.dgvDevices.TabIndex = 3
        '
        'btnSaerch
        '
        Me.btnSaerch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaerch.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSaerch.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btnSaerch.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSaerch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSaerch.Location = New System.Drawing.Point(480, 12)
        Me.btnSaerch.Name = "btnSaerch"
        Me.btnSaerch.Size = New System.Drawing.Size(94, 43)
        Me.btnSaerch.TabIndex = 1
        Me.btnSaerch.Text = "Search"
        Me.btnSaerch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSaerch.UseVisualStyleBackColor = False
        '
        'rbReaders
        '
        Me.rbReaders.AutoSize = True
        Me.rbReaders.Location = New System.Drawing.Point(20, 35)
        Me.rbReaders.Name = "rbReaders"
        Me.rbReaders.Size = New System.Drawing.Size(79, 20)
        Me.rbReaders.TabIndex = 5
        Me.rbReaders.Text = "Readers"
        Me.rbReaders.UseVisualStyleBackColor = True
        '
        'rbControllers
        '
        Me.rbControllers.AutoSize = True
        Me.rbControllers.Checked = True
        Me.rbControllers.Location = New System.Drawing.Point(20, 9)
        Me.rbControllers.Name = "rbControllers"
        Me.rbControllers.Size = New System.Drawing.Size(90, 20)
        Me.rbControllers.TabIndex = 6
        Me.rbControllers.TabStop = True
        Me.rbControllers.Text = "Controllers"
        Me.rbControllers.UseVisualStyleBackColor = True
        '
        'tmrTimeOut
        '
        Me.tmrTimeOut.Interval = 1
        '
        'lblTimeOut
        '
        Me.lblTimeOut.AutoSize = True
        Me.lblTimeOut.BackColor = System.Drawing.Color.White
        Me.lblTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeOut.Location = New System.Drawing.Point(419, 19)
        Me.lblTimeOut.Name = "lblTimeOut"
        Me.lblTimeOut.Size = New System.Drawing.Size(32, 26)
        Me.lblTimeOut.TabIndex = 14
        Me.lblTimeOut.Tag = ""
        Me.lblTimeOut.Text = "15"
        Me.lblTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimeOut.Visible = False
        '
        'Serial
        '
        Me.Serial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Serial.HeaderText = "Serial"
        Me.Serial.Name = "Serial"
        Me.Serial.ReadOnly = True
        '
        'Type
        '
        Me.Type.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Type.HeaderText = "Type"
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        '
        'txtFirmware
        '
        Me.txtFirmware.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.txtFirmware.HeaderText = "Version"
        Me.txtFirmware.Name = "txtFirmware"
        Me.txtFirmware.ReadOnly = True
        Me.txtFirmware.Width = 88
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Width = 70
        '
        'colAdd
        '
        Me.colAdd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colAdd.HeaderText = ""
        Me.colAdd.Name = "colAdd"
        Me.colAdd.ReadOnly = True
        Me.colAdd.Text = ""
        Me.colAdd.Width = 80
        '
        'frmSearchDevices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(755, 479)
        Me.Controls.Add(Me.lblTimeOut)
        Me.Controls.Add(Me.rbControllers)
        Me.Controls.Add(Me.rbReaders)
        Me.Controls.Add(Me.btnSaerch)
        Me.Controls.Add(Me.dgvDevices)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchDevices"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Device search"
        CType(Me.dgvDevices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvDevices As DataGridView
    Friend WithEvents btnSaerch As Button
    Friend WithEvents rbReaders As RadioButton
    Friend WithEvents rbControllers As RadioButton
    Friend WithEvents tmrTimeOut As Timer
    Friend WithEvents lblTimeOut As Label
    Friend WithEvents Serial As DataGridViewTextBoxColumn
    Friend WithEvents [Type] As DataGridViewTextBoxColumn
    Friend WithEvents txtFirmware As DataGridViewTextBoxColumn
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colAdd As DataGridViewButtonColumn
End Class
