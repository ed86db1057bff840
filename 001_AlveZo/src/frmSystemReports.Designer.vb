<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemReports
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnMonth = New System.Windows.Forms.Button()
        Me.btnWeek = New System.Windows.Forms.Button()
        Me.btnDay = New System.Windows.Forms.Button()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.checkRepeatDaily = New System.Windows.Forms.CheckBox()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.gbReports = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cboxReports = New System.Windows.Forms.ComboBox()
        Me.dgvEvents = New System.Windows.Forms.DataGridView()
        Me.colEvent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFilter = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colEventNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.gbReports.SuspendLayout()
        CType(Me.dgvEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.btnMonth)
        Me.GroupBox1.Controls.Add(Me.btnWeek)
        Me.GroupBox1.Controls.Add(Me.btnDay)
        Me.GroupBox1.Controls.Add(Me.dtpToDate)
        Me.GroupBox1.Controls.Add(Me.dtpFromDate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.checkRepeatDaily)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 252)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select time"
        '
        'btnMonth
        '
        Me.btnMonth.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonth.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMonth.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnMonth.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnMonth.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMonth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMonth.Location = New System.Drawing.Point(221, 110)
        Me.btnMonth.Margin = New System.Windows.Forms.Padding(5)
        Me.btnMonth.Name = "btnMonth"
        Me.btnMonth.Size = New System.Drawing.Size(99, 24)
        Me.btnMonth.TabIndex = 93
        Me.btnMonth.Text = "1 Month"
        Me.btnMonth.UseVisualStyleBackColor = True
        '
        'btnWeek
        '
        Me.btnWeek.BackColor = System.Drawing.SystemColors.Control
        Me.btnWeek.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnWeek.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnWeek.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnWeek.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWeek.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnWeek.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnWeek.Location = New System.Drawing.Point(118, 110)
        Me.btnWeek.Margin = New System.Windows.Forms.Padding(5)
        Me.btnWeek.Name = "btnWeek"
        Me.btnWeek.Size = New System.Drawing.Size(99, 24)
        Me.btnWeek.TabIndex = 92
        Me.btnWeek.Text = "1 Week"
        Me.btnWeek.UseVisualStyleBackColor = True
        '
        'btnDay
        '
        Me.btnDay.BackColor = System.Drawing.SystemColors.Control
        Me.btnDay.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDay.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnDay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDay.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDay.Location = New System.Drawing.Point(15, 110)
        Me.btnDay.Margin = New System.Windows.Forms.Padding(5)
        Me.btnDay.Name = "btnDay"
        Me.btnDay.Size = New System.Drawing.Size(99, 24)
        Me.btnDay.TabIndex = 91
        Me.btnDay.Text = "1 Day"
        Me.btnDay.UseVisualStyleBackColor = True
        '
        'dtpToDate
        '
        Me.dtpToDate.CustomFormat = "HH:mm"
        Me.dtpToDate.Location = New System.Drawing.Point(15, 158)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(302, 26)
        Me.dtpToDate.TabIndex = 82
        Me.dtpToDate.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "HH:mm"
        Me.dtpFromDate.Location = New System.Drawing.Point(15, 45)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(302, 26)
        Me.dtpFromDate.TabIndex = 81
        Me.dtpFromDate.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(12, 25)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 16)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "From"
        '
        'checkRepeatDaily
        '
        Me.checkRepeatDaily.AutoSize = True
        Me.checkRepeatDaily.BackColor = System.Drawing.SystemColors.Control
        Me.checkRepeatDaily.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.checkRepeatDaily.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkRepeatDaily.Location = New System.Drawing.Point(15, 226)
        Me.checkRepeatDaily.Name = "checkRepeatDaily"
        Me.checkRepeatDaily.Size = New System.Drawing.Size(104, 20)
        Me.checkRepeatDaily.TabIndex = 74
        Me.checkRepeatDaily.Text = "Repeat daily"
        Me.checkRepeatDaily.UseVisualStyleBackColor = True
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(15, 77)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.ShowUpDown = True
        Me.dtpStart.Size = New System.Drawing.Size(78, 26)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2009, 9, 12, 0, 0, 0, 0)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(12, 137)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 16)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "To"
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(15, 190)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.ShowUpDown = True
        Me.dtpEnd.Size = New System.Drawing.Size(78, 26)
        Me.dtpEnd.TabIndex = 1
        Me.dtpEnd.Value = New Date(2009, 9, 12, 23, 59, 0, 0)
        '
        'gbReports
        '
        Me.gbReports.Controls.Add(Me.btnDelete)
        Me.gbReports.Controls.Add(Me.btnLoad)
        Me.gbReports.Controls.Add(Me.btnSave)
        Me.gbReports.Controls.Add(Me.cboxReports)
        Me.gbReports.Location = New System.Drawing.Point(12, 270)
        Me.gbReports.Name = "gbReports"
        Me.gbReports.Size = New System.Drawing.Size(335, 124)
        Me.gbReports.TabIndex = 84
        Me.gbReports.TabStop = False
        Me.gbReports.Text = "Report templates"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDelete.Location = New System.Drawing.Point(212, 54)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(5)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(92, 60)
        Me.btnDelete.TabIndex = 85
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLoad.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnLoad.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnLoad.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLoad.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLoad.Location = New System.Drawing.Point(115, 54)
        Me.btnLoad.Margin = New System.Windows.Forms.Padding(5)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(93, 60)
        Me.btnLoad.TabIndex = 84
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSave.Location = New System.Drawing.Point(18, 54)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 60)
        Me.btnSave.TabIndex = 83
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'cboxReports
        '
        Me.cboxReports.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxReports.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cboxReports.ForeColor = System.Drawing.Color.Black
        Me.cboxReports.FormattingEnabled = True
        Me.cboxReports.Location = New System.Drawing.Point(7, 22)
        Me.cboxReports.Margin = New System.Windows.Forms.Padding(4)
        Me.cboxReports.MaxLength = 50
        Me.cboxReports.Name = "cboxReports"
        Me.cboxReports.Size = New System.Drawing.Size(298, 24)
        Me.cboxReports.Sorted = True
        Me.cboxReports.TabIndex = 82
        '
        'dgvEvents
        '
        Me.dgvEvents.AllowUserToAddRows = False
        Me.dgvEvents.AllowUserToDeleteRows = False
        Me.dgvEvents.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEvents.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEvents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEvents.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colEvent, Me.colFilter, Me.colEventNum})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEvents.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvEvents.Location = New System.Drawing.Point(353, 57)
        Me.dgvEvents.MultiSelect = False
        Me.dgvEvents.Name = "dgvEvents"
        Me.dgvEvents.RowHeadersVisible = False
        Me.dgvEvents.Size = New System.Drawing.Size(279, 337)
        Me.dgvEvents.TabIndex = 85
        '
        'colEvent
        '
        Me.colEvent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colEvent.HeaderText = "Event"
        Me.colEvent.Name = "colEvent"
        Me.colEvent.ReadOnly = True
        '
        'colFilter
        '
        Me.colFilter.HeaderText = ""
        Me.colFilter.Name = "colFilter"
        Me.colFilter.Width = 30
        '
        'colEventNum
        '
        Me.colEventNum.HeaderText = ""
        Me.colEventNum.Name = "colEventNum"
        Me.colEventNum.ReadOnly = True
        Me.colEventNum.Visible = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelectAll.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSelectAll.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSelectAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSelectAll.Location = New System.Drawing.Point(640, 59)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(138, 37)
        Me.btnSelectAll.TabIndex = 86
        Me.btnSelectAll.Text = "Select all"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClearAll.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnClearAll.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnClearAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnClearAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClearAll.Location = New System.Drawing.Point(640, 109)
        Me.btnClearAll.Margin = New System.Windows.Forms.Padding(5)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(138, 37)
        Me.btnClearAll.TabIndex = 87
        Me.btnClearAll.Text = "Clear all"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'btnShow
        '
        Me.btnShow.BackColor = System.Drawing.SystemColors.Control
        Me.btnShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnShow.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnShow.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnShow.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnShow.Location = New System.Drawing.Point(640, 346)
        Me.btnShow.Margin = New System.Windows.Forms.Padding(5)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(138, 48)
        Me.btnShow.TabIndex = 88
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(746, 226)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmSystemReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 404)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.btnClearAll)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.dgvEvents)
        Me.Controls.Add(Me.gbReports)
        Me.Controls.Add(Me.GroupBox1)
        Me.MinimizeBox = False
        Me.Name = "frmSystemReports"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Reports"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbReports.ResumeLayout(False)
        CType(Me.dgvEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMonth As System.Windows.Forms.Button
    Friend WithEvents btnWeek As System.Windows.Forms.Button
    Friend WithEvents btnDay As System.Windows.Forms.Button
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents checkRepeatDaily As System.Windows.Forms.CheckBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbReports As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cboxReports As System.Windows.Forms.ComboBox
    Friend WithEvents dgvEvents As System.Windows.Forms.DataGridView
    Friend WithEvents colEvent As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFilter As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colEventNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
