<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeaves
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
        Me.dgvLeaves = New System.Windows.Forms.DataGridView()
        Me.cboxYear = New System.Windows.Forms.ComboBox()
        Me.cboxMonth = New System.Windows.Forms.ComboBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSeek = New System.Windows.Forms.Button()
        Me.btnOfficial = New System.Windows.Forms.Button()
        Me.btnVacation = New System.Windows.Forms.Button()
        Me.btnNotPaid = New System.Windows.Forms.Button()
        Me.checkSaturday = New System.Windows.Forms.CheckBox()
        Me.checkSunday = New System.Windows.Forms.CheckBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.User = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Department = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Workgroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvLeaves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvLeaves
        '
        Me.dgvLeaves.AllowUserToAddRows = False
        Me.dgvLeaves.AllowUserToDeleteRows = False
        Me.dgvLeaves.AllowUserToOrderColumns = True
        Me.dgvLeaves.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLeaves.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.User, Me.Department, Me.Workgroup})
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgvLeaves, 4)
        Me.dgvLeaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLeaves.Location = New System.Drawing.Point(3, 55)
        Me.dgvLeaves.Name = "dgvLeaves"
        Me.dgvLeaves.RowHeadersWidth = 20
        Me.dgvLeaves.Size = New System.Drawing.Size(1084, 292)
        Me.dgvLeaves.TabIndex = 1
        '
        'cboxYear
        '
        Me.cboxYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.cboxYear.FormattingEnabled = True
        Me.cboxYear.Location = New System.Drawing.Point(3, 3)
        Me.cboxYear.Name = "cboxYear"
        Me.cboxYear.Size = New System.Drawing.Size(96, 32)
        Me.cboxYear.TabIndex = 2
        '
        'cboxMonth
        '
        Me.cboxMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.cboxMonth.FormattingEnabled = True
        Me.cboxMonth.Location = New System.Drawing.Point(105, 3)
        Me.cboxMonth.Name = "cboxMonth"
        Me.cboxMonth.Size = New System.Drawing.Size(82, 32)
        Me.cboxMonth.TabIndex = 3
        '
        'btnLoad
        '
        Me.btnLoad.AutoSize = True
        Me.btnLoad.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLoad.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnLoad.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnLoad.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLoad.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLoad.Location = New System.Drawing.Point(193, 3)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 25)
        Me.btnLoad.TabIndex = 4
        Me.btnLoad.Text = "Load month"
        Me.btnLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSeek
        '
        Me.btnSeek.AutoSize = True
        Me.btnSeek.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSeek.BackColor = System.Drawing.Color.Red
        Me.btnSeek.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSeek.Enabled = False
        Me.btnSeek.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSeek.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSeek.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSeek.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnSeek.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSeek.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSeek.Location = New System.Drawing.Point(75, 3)
        Me.btnSeek.Name = "btnSeek"
        Me.btnSeek.Size = New System.Drawing.Size(83, 28)
        Me.btnSeek.TabIndex = 5
        Me.btnSeek.Tag = "XC"
        Me.btnSeek.Text = "Sickness"
        Me.btnSeek.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSeek.UseVisualStyleBackColor = False
        '
        'btnOfficial
        '
        Me.btnOfficial.AutoSize = True
        Me.btnOfficial.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOfficial.BackColor = System.Drawing.Color.LimeGreen
        Me.btnOfficial.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOfficial.Enabled = False
        Me.btnOfficial.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnOfficial.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnOfficial.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnOfficial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOfficial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnOfficial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOfficial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOfficial.Location = New System.Drawing.Point(164, 3)
        Me.btnOfficial.Name = "btnOfficial"
        Me.btnOfficial.Size = New System.Drawing.Size(68, 28)
        Me.btnOfficial.TabIndex = 6
        Me.btnOfficial.Tag = "XC"
        Me.btnOfficial.Text = "Official"
        Me.btnOfficial.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnOfficial.UseVisualStyleBackColor = False
        '
        'btnVacation
        '
        Me.btnVacation.AutoSize = True
        Me.btnVacation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnVacation.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnVacation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVacation.Enabled = False
        Me.btnVacation.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnVacation.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnVacation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnVacation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVacation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnVacation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnVacation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnVacation.Location = New System.Drawing.Point(238, 3)
        Me.btnVacation.Name = "btnVacation"
        Me.btnVacation.Size = New System.Drawing.Size(82, 28)
        Me.btnVacation.TabIndex = 7
        Me.btnVacation.Tag = "XC"
        Me.btnVacation.Text = "Holidays"
        Me.btnVacation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnVacation.UseVisualStyleBackColor = False
        '
        'btnNotPaid
        '
        Me.btnNotPaid.AutoSize = True
        Me.btnNotPaid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNotPaid.BackColor = System.Drawing.Color.Yellow
        Me.btnNotPaid.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNotPaid.Enabled = False
        Me.btnNotPaid.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNotPaid.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnNotPaid.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnNotPaid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNotPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnNotPaid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNotPaid.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNotPaid.Location = New System.Drawing.Point(326, 3)
        Me.btnNotPaid.Name = "btnNotPaid"
        Me.btnNotPaid.Size = New System.Drawing.Size(79, 28)
        Me.btnNotPaid.TabIndex = 8
        Me.btnNotPaid.Tag = "XC"
        Me.btnNotPaid.Text = "Not paid"
        Me.btnNotPaid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnNotPaid.UseVisualStyleBackColor = False
        '
        'checkSaturday
        '
        Me.checkSaturday.AutoSize = True
        Me.checkSaturday.Checked = True
        Me.checkSaturday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FlowLayoutPanel1.SetFlowBreak(Me.checkSaturday, True)
        Me.checkSaturday.Location = New System.Drawing.Point(3, 3)
        Me.checkSaturday.Name = "checkSaturday"
        Me.checkSaturday.Size = New System.Drawing.Size(68, 17)
        Me.checkSaturday.TabIndex = 9
        Me.checkSaturday.Text = "Saturday"
        Me.checkSaturday.UseVisualStyleBackColor = True
        '
        'checkSunday
        '
        Me.checkSunday.AutoSize = True
        Me.checkSunday.Checked = True
        Me.checkSunday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkSunday.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.checkSunday.Location = New System.Drawing.Point(3, 26)
        Me.checkSunday.Name = "checkSunday"
        Me.checkSunday.Size = New System.Drawing.Size(62, 17)
        Me.checkSunday.TabIndex = 10
        Me.checkSunday.Text = "Sunday"
        Me.checkSunday.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.AutoSize = True
        Me.btnDelete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDelete.BackColor = System.Drawing.Color.White
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDelete.Location = New System.Drawing.Point(3, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(66, 28)
        Me.btnDelete.TabIndex = 11
        Me.btnDelete.Tag = "XC"
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.Enabled = False
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSave.Location = New System.Drawing.Point(274, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(76, 25)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save month"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.Enabled = False
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(356, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 25)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.AutoSize = True
        Me.btnClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClear.BackColor = System.Drawing.Color.White
        Me.btnClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClear.Enabled = False
        Me.btnClear.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnClear.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnClear.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClear.Location = New System.Drawing.Point(411, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(57, 28)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Tag = "XC"
        Me.btnClear.Text = "Clear"
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(1055, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.dgvLeaves, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1090, 350)
        Me.TableLayoutPanel1.TabIndex = 158
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.Controls.Add(Me.cboxYear)
        Me.FlowLayoutPanel2.Controls.Add(Me.cboxMonth)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnLoad)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnSave)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnCancel)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(480, 46)
        Me.FlowLayoutPanel2.TabIndex = 159
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.checkSaturday)
        Me.FlowLayoutPanel1.Controls.Add(Me.checkSunday)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(975, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(74, 46)
        Me.FlowLayoutPanel1.TabIndex = 158
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel3.Controls.Add(Me.btnDelete)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnSeek)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnOfficial)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnVacation)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnNotPaid)
        Me.FlowLayoutPanel3.Controls.Add(Me.btnClear)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(489, 3)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(480, 46)
        Me.FlowLayoutPanel3.TabIndex = 160
        '
        'User
        '
        Me.User.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.User.HeaderText = "User"
        Me.User.Name = "User"
        Me.User.ReadOnly = True
        Me.User.Width = 54
        '
        'Department
        '
        Me.Department.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Department.HeaderText = "Department"
        Me.Department.Name = "Department"
        Me.Department.ReadOnly = True
        Me.Department.Width = 87
        '
        'Workgroup
        '
        Me.Workgroup.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Workgroup.HeaderText = "Workgroup"
        Me.Workgroup.Name = "Workgroup"
        Me.Workgroup.ReadOnly = True
        Me.Workgroup.Width = 85
        '
        'frmLeaves
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1090, 350)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "frmLeaves"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "All day absences"
        CType(Me.dgvLeaves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvLeaves As System.Windows.Forms.DataGridView
    Friend WithEvents cboxYear As System.Windows.Forms.ComboBox
    Friend WithEvents cboxMonth As System.Windows.Forms.ComboBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSeek As System.Windows.Forms.Button
    Friend WithEvents btnOfficial As System.Windows.Forms.Button
    Friend WithEvents btnVacation As System.Windows.Forms.Button
    Friend WithEvents btnNotPaid As System.Windows.Forms.Button
    Friend WithEvents checkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents checkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents User As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Department As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Workgroup As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
