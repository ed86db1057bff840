<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTasks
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
        Me.dgvTasks = New System.Windows.Forms.DataGridView()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.cbTask = New System.Windows.Forms.ComboBox()
        Me.lblTask = New System.Windows.Forms.Label()
        Me.lblRepeat = New System.Windows.Forms.Label()
        Me.cbRepeat = New System.Windows.Forms.ComboBox()
        Me.lblHour = New System.Windows.Forms.Label()
        Me.lblWeekday = New System.Windows.Forms.Label()
        Me.lblDayInMonth = New System.Windows.Forms.Label()
        Me.cbWeekday = New System.Windows.Forms.ComboBox()
        Me.cbHour = New System.Windows.Forms.ComboBox()
        Me.cbDayInMonth = New System.Windows.Forms.ComboBox()
        Me.lblReport = New System.Windows.Forms.Label()
        Me.cbReport = New System.Windows.Forms.ComboBox()
        Me.lblFileType = New System.Windows.Forms.Label()
        Me.cbFileType = New System.Windows.Forms.ComboBox()
        Me.lblMailTo = New System.Windows.Forms.Label()
        Me.txtMailTo = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbParameters = New System.Windows.Forms.GroupBox()
        Me.dtpLastPerformed = New System.Windows.Forms.DateTimePicker()
        Me.gbServerTime = New System.Windows.Forms.GroupBox()
        Me.cbLanguage = New System.Windows.Forms.ComboBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.lblLastPerformed = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        CType(Me.dgvTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbParameters.SuspendLayout()
        Me.gbServerTime.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvTasks
        '
        Me.dgvTasks.AllowUserToAddRows = False
        Me.dgvTasks.AllowUserToDeleteRows = False
        Me.dgvTasks.AllowUserToResizeRows = False
        Me.dgvTasks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTasks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName})
        Me.dgvTasks.Location = New System.Drawing.Point(13, 13)
        Me.dgvTasks.MultiSelect = False
        Me.dgvTasks.Name = "dgvTasks"
        Me.dgvTasks.ReadOnly = True
        Me.dgvTasks.RowHeadersVisible = False
        Me.dgvTasks.Size = New System.Drawing.Size(227, 405)
        Me.dgvTasks.TabIndex = 0
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 71)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(7, 88)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(211, 20)
        Me.txtName.TabIndex = 2
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Location = New System.Drawing.Point(6, 19)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 3
        Me.chkEnabled.Tag = ""
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'cbTask
        '
        Me.cbTask.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTask.FormattingEnabled = True
        Me.cbTask.Location = New System.Drawing.Point(254, 88)
        Me.cbTask.Name = "cbTask"
        Me.cbTask.Size = New System.Drawing.Size(153, 21)
        Me.cbTask.TabIndex = 4
        '
        'lblTask
        '
        Me.lblTask.AutoSize = True
        Me.lblTask.Location = New System.Drawing.Point(251, 71)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(31, 13)
        Me.lblTask.TabIndex = 5
        Me.lblTask.Text = "Task"
        '
        'lblRepeat
        '
        Me.lblRepeat.AutoSize = True
        Me.lblRepeat.Location = New System.Drawing.Point(6, 139)
        Me.lblRepeat.Name = "lblRepeat"
        Me.lblRepeat.Size = New System.Drawing.Size(42, 13)
        Me.lblRepeat.TabIndex = 6
        Me.lblRepeat.Text = "Repeat"
        '
        'cbRepeat
        '
        Me.cbRepeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRepeat.FormattingEnabled = True
        Me.cbRepeat.Location = New System.Drawing.Point(9, 154)
        Me.cbRepeat.Name = "cbRepeat"
        Me.cbRepeat.Size = New System.Drawing.Size(126, 21)
        Me.cbRepeat.TabIndex = 7
        '
        'lblHour
        '
        Me.lblHour.AutoSize = True
        Me.lblHour.Location = New System.Drawing.Point(8, 18)
        Me.lblHour.Name = "lblHour"
        Me.lblHour.Size = New System.Drawing.Size(43, 13)
        Me.lblHour.TabIndex = 8
        Me.lblHour.Text = "At Hour"
        '
        'lblWeekday
        '
        Me.lblWeekday.AutoSize = True
        Me.lblWeekday.Location = New System.Drawing.Point(84, 16)
        Me.lblWeekday.Name = "lblWeekday"
        Me.lblWeekday.Size = New System.Drawing.Size(66, 13)
        Me.lblWeekday.TabIndex = 10
        Me.lblWeekday.Text = "At Weekday"
        '
        'lblDayInMonth
        '
        Me.lblDayInMonth.AutoSize = True
        Me.lblDayInMonth.Location = New System.Drawing.Point(236, 16)
        Me.lblDayInMonth.Name = "lblDayInMonth"
        Me.lblDayInMonth.Size = New System.Drawing.Size(80, 13)
        Me.lblDayInMonth.TabIndex = 12
        Me.lblDayInMonth.Text = "At day in month"
        '
        'cbWeekday
        '
        Me.cbWeekday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWeekday.FormattingEnabled = True
        Me.cbWeekday.Location = New System.Drawing.Point(87, 35)
        Me.cbWeekday.Name = "cbWeekday"
        Me.cbWeekday.Size = New System.Drawing.Size(126, 21)
        Me.cbWeekday.TabIndex = 14
        '
        'cbHour
        '
        Me.cbHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHour.FormattingEnabled = True
        Me.cbHour.Location = New System.Drawing.Point(10, 35)
        Me.cbHour.Name = "cbHour"
        Me.cbHour.Size = New System.Drawing.Size(49, 21)
        Me.cbHour.TabIndex = 15
        '
        'cbDayInMonth
        '
        Me.cbDayInMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDayInMonth.FormattingEnabled = True
        Me.cbDayInMonth.Location = New System.Drawing.Point(239, 35)
        Me.cbDayInMonth.Name = "cbDayInMonth"
        Me.cbDayInMonth.Size = New System.Drawing.Size(49, 21)
        Me.cbDayInMonth.TabIndex = 16
        '
        'lblReport
        '
        Me.lblReport.AutoSize = True
        Me.lblReport.Location = New System.Drawing.Point(9, 193)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(39, 13)
        Me.lblReport.TabIndex = 17
        Me.lblReport.Text = "Report"
        '
        'cbReport
        '
        Me.cbReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbReport.FormattingEnabled = True
        Me.cbReport.Location = New System.Drawing.Point(7, 210)
        Me.cbReport.Name = "cbReport"
        Me.cbReport.Size = New System.Drawing.Size(128, 21)
        Me.cbReport.TabIndex = 18
        '
        'lblFileType
        '
        Me.lblFileType.AutoSize = True
        Me.lblFileType.Location = New System.Drawing.Point(169, 193)
        Me.lblFileType.Name = "lblFileType"
        Me.lblFileType.Size = New System.Drawing.Size(50, 13)
        Me.lblFileType.TabIndex = 19
        Me.lblFileType.Text = "File Type"
        '
        'cbFileType
        '
        Me.cbFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFileType.FormattingEnabled = True
        Me.cbFileType.Location = New System.Drawing.Point(169, 210)
        Me.cbFileType.Name = "cbFileType"
        Me.cbFileType.Size = New System.Drawing.Size(121, 21)
        Me.cbFileType.TabIndex = 20
        '
        'lblMailTo
        '
        Me.lblMailTo.AutoSize = True
        Me.lblMailTo.Location = New System.Drawing.Point(6, 244)
        Me.lblMailTo.Name = "lblMailTo"
        Me.lblMailTo.Size = New System.Drawing.Size(42, 13)
        Me.lblMailTo.TabIndex = 21
        Me.lblMailTo.Text = "Mail To"
        '
        'txtMailTo
        '
        Me.txtMailTo.Location = New System.Drawing.Point(7, 261)
        Me.txtMailTo.Name = "txtMailTo"
        Me.txtMailTo.Size = New System.Drawing.Size(479, 20)
        Me.txtMailTo.TabIndex = 22
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(315, 360)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(94, 58)
        Me.btnAdd.TabIndex = 25
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnChange
        '
        Me.btnChange.Location = New System.Drawing.Point(414, 360)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(94, 58)
        Me.btnChange.TabIndex = 26
        Me.btnChange.Text = "Edit"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(612, 360)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(94, 58)
        Me.btnDelete.TabIndex = 27
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(513, 360)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(94, 58)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gbParameters
        '
        Me.gbParameters.Controls.Add(Me.dtpLastPerformed)
        Me.gbParameters.Controls.Add(Me.gbServerTime)
        Me.gbParameters.Controls.Add(Me.cbLanguage)
        Me.gbParameters.Controls.Add(Me.lblLanguage)
        Me.gbParameters.Controls.Add(Me.lblLastPerformed)
        Me.gbParameters.Controls.Add(Me.chkEnabled)
        Me.gbParameters.Controls.Add(Me.lblName)
        Me.gbParameters.Controls.Add(Me.txtName)
        Me.gbParameters.Controls.Add(Me.cbTask)
        Me.gbParameters.Controls.Add(Me.lblTask)
        Me.gbParameters.Controls.Add(Me.lblRepeat)
        Me.gbParameters.Controls.Add(Me.cbRepeat)
        Me.gbParameters.Controls.Add(Me.txtMailTo)
        Me.gbParameters.Controls.Add(Me.lblMailTo)
        Me.gbParameters.Controls.Add(Me.cbFileType)
        Me.gbParameters.Controls.Add(Me.lblFileType)
        Me.gbParameters.Controls.Add(Me.cbReport)
        Me.gbParameters.Controls.Add(Me.lblReport)
        Me.gbParameters.Location = New System.Drawing.Point(249, 13)
        Me.gbParameters.Name = "gbParameters"
        Me.gbParameters.Size = New System.Drawing.Size(537, 341)
        Me.gbParameters.TabIndex = 29
        Me.gbParameters.TabStop = False
        Me.gbParameters.Text = "Task Parameters"
        '
        'dtpLastPerformed
        '
        Me.dtpLastPerformed.Enabled = False
        Me.dtpLastPerformed.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpLastPerformed.Location = New System.Drawing.Point(254, 36)
        Me.dtpLastPerformed.Name = "dtpLastPerformed"
        Me.dtpLastPerformed.Size = New System.Drawing.Size(153, 20)
        Me.dtpLastPerformed.TabIndex = 31
        '
        'gbServerTime
        '
        Me.gbServerTime.Controls.Add(Me.lblHour)
        Me.gbServerTime.Controls.Add(Me.cbDayInMonth)
        Me.gbServerTime.Controls.Add(Me.cbHour)
        Me.gbServerTime.Controls.Add(Me.cbWeekday)
        Me.gbServerTime.Controls.Add(Me.lblDayInMonth)
        Me.gbServerTime.Controls.Add(Me.lblWeekday)
        Me.gbServerTime.Location = New System.Drawing.Point(153, 119)
        Me.gbServerTime.Name = "gbServerTime"
        Me.gbServerTime.Size = New System.Drawing.Size(368, 71)
        Me.gbServerTime.TabIndex = 30
        Me.gbServerTime.TabStop = False
        Me.gbServerTime.Text = "Server Time"
        '
        'cbLanguage
        '
        Me.cbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLanguage.FormattingEnabled = True
        Me.cbLanguage.Location = New System.Drawing.Point(321, 210)
        Me.cbLanguage.Name = "cbLanguage"
        Me.cbLanguage.Size = New System.Drawing.Size(165, 21)
        Me.cbLanguage.TabIndex = 29
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(321, 193)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(55, 13)
        Me.lblLanguage.TabIndex = 28
        Me.lblLanguage.Text = "Language"
        '
        'lblLastPerformed
        '
        Me.lblLastPerformed.AutoSize = True
        Me.lblLastPerformed.Location = New System.Drawing.Point(251, 20)
        Me.lblLastPerformed.Name = "lblLastPerformed"
        Me.lblLastPerformed.Size = New System.Drawing.Size(78, 13)
        Me.lblLastPerformed.TabIndex = 26
        Me.lblLastPerformed.Text = "Last Performed"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(710, 360)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(74, 58)
        Me.btnTest.TabIndex = 28
        Me.btnTest.Text = "TEST"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(255, 385)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmTasks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(801, 429)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.gbParameters)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.dgvTasks)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTasks"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scheduled Tasks"
        CType(Me.dgvTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbParameters.ResumeLayout(False)
        Me.gbParameters.PerformLayout()
        Me.gbServerTime.ResumeLayout(False)
        Me.gbServerTime.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvTasks As System.Windows.Forms.DataGridView
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents cbTask As System.Windows.Forms.ComboBox
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents lblRepeat As System.Windows.Forms.Label
    Friend WithEvents cbRepeat As System.Windows.Forms.ComboBox
    Friend WithEvents lblHour As System.Windows.Forms.Label
    Friend WithEvents lblWeekday As System.Windows.Forms.Label
    Friend WithEvents lblDayInMonth As System.Windows.Forms.Label
    Friend WithEvents cbWeekday As System.Windows.Forms.ComboBox
    Friend WithEvents cbHour As System.Windows.Forms.ComboBox
    Friend WithEvents cbDayInMonth As System.Windows.Forms.ComboBox
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents cbReport As System.Windows.Forms.ComboBox
    Friend WithEvents lblFileType As System.Windows.Forms.Label
    Friend WithEvents cbFileType As System.Windows.Forms.ComboBox
    Friend WithEvents lblMailTo As System.Windows.Forms.Label
    Friend WithEvents txtMailTo As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnChange As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents gbParameters As System.Windows.Forms.GroupBox
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblLastPerformed As System.Windows.Forms.Label
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents cbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents gbServerTime As System.Windows.Forms.GroupBox
    Friend WithEvents dtpLastPerformed As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
