<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddCameraNXWitness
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
        Me.tlpCameras = New System.Windows.Forms.TableLayoutPanel()
        Me.btnGetCameras = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.dgvCameras = New System.Windows.Forms.DataGridView()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAudio = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAddCamera = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.tlpCameras.SuspendLayout()
        CType(Me.dgvCameras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpCameras
        '
        Me.tlpCameras.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpCameras.ColumnCount = 3
        Me.tlpCameras.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCameras.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCameras.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCameras.Controls.Add(Me.btnGetCameras, 0, 1)
        Me.tlpCameras.Controls.Add(Me.btnCancel, 2, 1)
        Me.tlpCameras.Controls.Add(Me.dgvCameras, 0, 0)
        Me.tlpCameras.Controls.Add(Me.btnHelp, 0, 1)
        Me.tlpCameras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCameras.Location = New System.Drawing.Point(0, 0)
        Me.tlpCameras.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpCameras.Name = "tlpCameras"
        Me.tlpCameras.RowCount = 2
        Me.tlpCameras.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCameras.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCameras.Size = New System.Drawing.Size(584, 320)
        Me.tlpCameras.TabIndex = 0
        '
        'btnGetCameras
        '
        Me.btnGetCameras.AutoSize = True
        Me.btnGetCameras.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnGetCameras.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnGetCameras.Location = New System.Drawing.Point(201, 288)
        Me.btnGetCameras.Margin = New System.Windows.Forms.Padding(13, 25, 4, 4)
        Me.btnGetCameras.Name = "btnGetCameras"
        Me.btnGetCameras.Size = New System.Drawing.Size(112, 28)
        Me.btnGetCameras.TabIndex = 161
        Me.btnGetCameras.Text = "btnGetCameras"
        Me.btnGetCameras.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancel.Location = New System.Drawing.Point(502, 288)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(13, 25, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 28)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'dgvCameras
        '
        Me.dgvCameras.AllowUserToAddRows = False
        Me.dgvCameras.AllowUserToDeleteRows = False
        Me.dgvCameras.AllowUserToResizeRows = False
        Me.dgvCameras.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvCameras.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCameras.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colID, Me.colAudio, Me.colAddCamera})
        Me.tlpCameras.SetColumnSpan(Me.dgvCameras, 3)
        Me.dgvCameras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCameras.Location = New System.Drawing.Point(4, 4)
        Me.dgvCameras.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvCameras.MultiSelect = False
        Me.dgvCameras.Name = "dgvCameras"
        Me.dgvCameras.RowHeadersVisible = False
        Me.dgvCameras.Size = New System.Drawing.Size(576, 255)
        Me.dgvCameras.TabIndex = 12
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Width = 70
        '
        'colID
        '
        Me.colID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colID.HeaderText = "ID"
        Me.colID.MinimumWidth = 100
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        '
        'colAudio
        '
        Me.colAudio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colAudio.HeaderText = "Audio"
        Me.colAudio.Name = "colAudio"
        Me.colAudio.ReadOnly = True
        Me.colAudio.Width = 49
        '
        'colAddCamera
        '
        Me.colAddCamera.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colAddCamera.HeaderText = "Add Camera"
        Me.colAddCamera.Name = "colAddCamera"
        Me.colAddCamera.Width = 90
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(4, 272)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(43, 39)
        Me.btnHelp.TabIndex = 160
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'AddCameraNXWitness
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 320)
        Me.Controls.Add(Me.tlpCameras)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "AddCameraNXWitness"
        Me.Text = "AddCameraNXWitness"
        Me.tlpCameras.ResumeLayout(False)
        Me.tlpCameras.PerformLayout()
        CType(Me.dgvCameras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpCameras As TableLayoutPanel
    Friend WithEvents btnCancel As Button
    Friend WithEvents dgvCameras As DataGridView
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnGetCameras As Button
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colID As DataGridViewTextBoxColumn
    Friend WithEvents colAudio As DataGridViewCheckBoxColumn
    Friend WithEvents colAddCamera As DataGridViewButtonColumn
End Class
