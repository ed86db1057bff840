<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHolidaysTA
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
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.dgvWorkgroups = New System.Windows.Forms.DataGridView()
        Me.colChk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colWorkgroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        CType(Me.dgvWorkgroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 9)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(12, 26)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 20)
        Me.txtName.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 53)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(12, 70)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpDate.TabIndex = 3
        '
        'dgvWorkgroups
        '
        Me.dgvWorkgroups.AllowUserToAddRows = False
        Me.dgvWorkgroups.AllowUserToDeleteRows = False
        Me.dgvWorkgroups.AllowUserToResizeColumns = False
        Me.dgvWorkgroups.AllowUserToResizeRows = False
        Me.dgvWorkgroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWorkgroups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colChk, Me.colWorkgroup})
        Me.dgvWorkgroups.Location = New System.Drawing.Point(230, 9)
        Me.dgvWorkgroups.Name = "dgvWorkgroups"
        Me.dgvWorkgroups.RowHeadersVisible = False
        Me.dgvWorkgroups.Size = New System.Drawing.Size(240, 323)
        Me.dgvWorkgroups.TabIndex = 4
        '
        'colChk
        '
        Me.colChk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colChk.HeaderText = ""
        Me.colChk.Name = "colChk"
        Me.colChk.Width = 5
        '
        'colWorkgroup
        '
        Me.colWorkgroup.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colWorkgroup.HeaderText = "Workgroup"
        Me.colWorkgroup.Name = "colWorkgroup"
        Me.colWorkgroup.ReadOnly = True
        '
        'btnChange
        '
        Me.btnChange.Location = New System.Drawing.Point(67, 254)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(129, 78)
        Me.btnChange.TabIndex = 5
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(12, 300)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmHolidaysTA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 342)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.dgvWorkgroups)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Name = "frmHolidaysTA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "T&A Holiday"
        CType(Me.dgvWorkgroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgvWorkgroups As System.Windows.Forms.DataGridView
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents colChk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colWorkgroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
