<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserDetaisEdit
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvDescription = New System.Windows.Forms.DataGridView()
        Me.colOldName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNewNme = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSave = New System.Windows.Forms.Button()
        CType(Me.dgvDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvDescription
        '
        Me.dgvDescription.AllowUserToAddRows = False
        Me.dgvDescription.AllowUserToDeleteRows = False
        Me.dgvDescription.AllowUserToOrderColumns = True
        Me.dgvDescription.AllowUserToResizeColumns = False
        Me.dgvDescription.AllowUserToResizeRows = False
        Me.dgvDescription.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDescription.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDescription.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOldName, Me.colNewNme})
        Me.dgvDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.dgvDescription.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvDescription.Location = New System.Drawing.Point(0, 0)
        Me.dgvDescription.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvDescription.MultiSelect = False
        Me.dgvDescription.Name = "dgvDescription"
        Me.dgvDescription.RowHeadersVisible = False
        Me.dgvDescription.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvDescription.Size = New System.Drawing.Size(684, 156)
        Me.dgvDescription.TabIndex = 0
        '
        'colOldName
        '
        Me.colOldName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.colOldName.DefaultCellStyle = DataGridViewCellStyle1
        Me.colOldName.HeaderText = "Name"
        Me.colOldName.MaxInputLength = 30
        Me.colOldName.Name = "colOldName"
        Me.colOldName.ReadOnly = True
        Me.colOldName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colOldName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colNewNme
        '
        Me.colNewNme.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colNewNme.HeaderText = "New Name"
        Me.colNewNme.MaxInputLength = 30
        Me.colNewNme.Name = "colNewNme"
        Me.colNewNme.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colNewNme.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(288, 164)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(101, 82)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save && Exit"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'frmUserDetaisEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 254)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.dgvDescription)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmUserDetaisEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Detais Description"
        CType(Me.dgvDescription, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvDescription As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents colOldName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNewNme As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
