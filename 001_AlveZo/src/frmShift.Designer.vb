<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShift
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
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkWD1 = New System.Windows.Forms.CheckBox()
        Me.chkWD0 = New System.Windows.Forms.CheckBox()
        Me.chkWD7 = New System.Windows.Forms.CheckBox()
        Me.chkWD6 = New System.Windows.Forms.CheckBox()
        Me.chkWD5 = New System.Windows.Forms.CheckBox()
        Me.chkWD4 = New System.Windows.Forms.CheckBox()
        Me.chkWD3 = New System.Windows.Forms.CheckBox()
        Me.chkWD2 = New System.Windows.Forms.CheckBox()
        Me.dtpAccept = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbWeekdays = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpAllowedLate = New System.Windows.Forms.DateTimePicker()
        Me.dtpRefuseAfter = New System.Windows.Forms.DateTimePicker()
        Me.dtpBreakStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpBreakEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpBreakTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpEarlyLeave = New System.Windows.Forms.DateTimePicker()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.chkSlide = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dtpOvertimeAfter = New System.Windows.Forms.DateTimePicker()
        Me.dtpOvertimeMax = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkMissInMiss = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkMissOutMiss = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkAddBreakToWork = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chkAddUnusedBreakAsOvertime = New System.Windows.Forms.CheckBox()
        Me.gbMasterParameters = New System.Windows.Forms.GroupBox()
        Me.dtpMarkHalfDay = New System.Windows.Forms.DateTimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.dtpMarkAbsent = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.gbWeekdays.SuspendLayout()
        Me.gbMasterParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(501, 451)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(172, 74)
        Me.btnSave.TabIndex = 32
        Me.btnSave.Text = "Save && Exit"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtName.Location = New System.Drawing.Point(131, 10)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(342, 22)
        Me.txtName.TabIndex = 34
        '
        'chkWD1
        '
        Me.chkWD1.AutoSize = True
        Me.chkWD1.BackColor = System.Drawing.SystemColors.Control
        Me.chkWD1.Location = New System.Drawing.Point(19, 31)
        Me.chkWD1.Name = "chkWD1"
        Me.chkWD1.Size = New System.Drawing.Size(76, 20)
        Me.chkWD1.TabIndex = 36
        Me.chkWD1.Tag = "2"
        Me.chkWD1.Text = "Monday"
        Me.chkWD1.UseVisualStyleBackColor = True
        '
        'chkWD0
        '
        Me.chkWD0.AutoSize = True
        Me.chkWD0.BackColor = System.Drawing.SystemColors.Control
        Me.chkWD0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkWD0.ForeColor = System.Drawing.Color.Red
        Me.chkWD0.Location = New System.Drawing.Point(19, 227)
        Me.chkWD0.Name = "chkWD0"
        Me.chkWD0.Size = New System.Drawing.Size(81, 20)
        Me.chkWD0.TabIndex = 37
        Me.chkWD0.Tag = "1"
        Me.chkWD0.Text = "Holiday"
        Me.chkWD0.UseVisualStyleBackColor = True
        '
        'chkWD7
        '
        Me.chkWD7.AutoSize = True
        Me.chkWD7.BackColor = System.Drawing.SystemColors.Control
        Me.chkWD7.ForeColor = System.Drawing.Color.Red
        Me.chkWD7.Location = New System.Drawing.Point(19, 187)
        Me.chkWD7.Name = "chkWD7"
        Me.chkWD7.Size = New System.Drawing.Size(73, 20)
        Me.chkWD7.TabIndex = 38
        Me.chkWD7.Tag = "128"
        Me.chkWD7.Text = "Sunday"
        Me.chkWD7.UseVisualStyleBackColor = True
        '
        'chkWD6
        '
        Me.chkWD6.AutoSize = True
        Me.chkWD6.BackColor = System.Drawing.SystemColors.Control
        Me.chkWD6.ForeColor = System.Drawing.Color.Blue
        Me.chkWD6.Location = New System.Drawing.Point(19, 161)
        Me.chkWD6.Name = "chkWD6"
        Me.chkWD6.Size = New System.Drawing.Size(81, 20)
        Me.chkWD6.TabIndex = 39
        Me.chkWD6.Tag = "64"
        Me.chkWD6.Text = "Saturday"
        Me.chkWD6.UseVisualStyleBackColor = True
        '
        'chkWD5
        '
        Me.chkWD5.AutoSize = True
        Me.chkWD5.BackColor = System.Drawing.SystemColors.Control
        Me.chkWD5.Location = New System.Drawing.Point(19, 135)
        Me.chkWD5.Name = "chkWD5"
        Me.chkWD5.Size = New System.Drawing.Size(65, 20)
        Me.chkWD5.TabIndex = 40
        Me.chkWD5.Tag = "32"
        Me.chkWD5.Text = "Friday"
        Me.chkWD5.UseVisualStyleBackColor = True
        '
        'chkWD4
        '
        Me.chkWD4.AutoSize = True
        Me.chkWD4.BackColor = System.Drawing.SystemColors.Control
        Me.chkWD4.Location = New System.Drawing.Point(19, 109)
        Me.chkWD4.Name = "chkWD4"
        Me.chkWD4.Size = New System.Drawing.Size(84, 20)
        Me.chkWD4.TabIndex = 41
        Me.chkWD4.Tag = "16"
        Me.chkWD4.Text = "Thursday"
        Me.chkWD4.UseVisualStyleBackColor = True
        '
        'chkWD3
        '
        Me.chkWD3.AutoSize = True
        Me.chkWD3.BackColor = System.Drawing.SystemColors.Control
        Me.chkWD3.Location = New System.Drawing.Point(19, 83)
        Me.chkWD3.Name = "chkWD3"
        Me.chkWD3.Size = New System.Drawing.Size(101, 20)
        Me.chkWD3.TabIndex = 42
        Me.chkWD3.Tag = "8"
        Me.chkWD3.Text = "Wednesday"
        Me.chkWD3.UseVisualStyleBackColor = True
        '
        'chkWD2
        '
        Me.chkWD2.AutoSize = True
        Me.chkWD2.BackColor = System.Drawing.SystemColors.Control
        Me.chkWD2.Location = New System.Drawing.Point(19, 57)
        Me.chkWD2.Name = "chkWD2"
        Me.chkWD2.Size = New System.Drawing.Size(81, 20)
        Me.chkWD2.TabIndex = 43
        Me.chkWD2.Tag = "4"
        Me.chkWD2.Text = "Tuesday"
        Me.chkWD2.UseVisualStyleBackColor = True
        '
        'dtpAccept
        '
        Me.dtpAccept.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpAccept.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpAccept.CustomFormat = "HH:mm"
        Me.dtpAccept.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAccept.Location = New System.Drawing.Point(348, 43)
        Me.dtpAccept.Name = "dtpAccept"
        Me.dtpAccept.ShowUpDown = True
        Me.dtpAccept.Size = New System.Drawing.Size(70, 22)
        Me.dtpAccept.TabIndex = 44
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(14, 73)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 16)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Shift start"
        '
        'gbWeekdays
        '
        Me.gbWeekdays.BackColor = System.Drawing.SystemColors.Control
        Me.gbWeekdays.Controls.Add(Me.chkWD1)
        Me.gbWeekdays.Controls.Add(Me.chkWD0)
        Me.gbWeekdays.Controls.Add(Me.chkWD7)
        Me.gbWeekdays.Controls.Add(Me.chkWD2)
        Me.gbWeekdays.Controls.Add(Me.chkWD6)
        Me.gbWeekdays.Controls.Add(Me.chkWD3)
        Me.gbWeekdays.Controls.Add(Me.chkWD5)
        Me.gbWeekdays.Controls.Add(Me.chkWD4)
        Me.gbWeekdays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbWeekdays.Location = New System.Drawing.Point(460, 43)
        Me.gbWeekdays.Name = "gbWeekdays"
        Me.gbWeekdays.Size = New System.Drawing.Size(213, 254)
        Me.gbWeekdays.TabIndex = 46
        Me.gbWeekdays.TabStop = False
        Me.gbWeekdays.Text = "Allowed days"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(14, 225)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 16)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Break leave time"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(13, 49)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 16)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Accept registration after"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(14, 199)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 16)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Break refused after"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(14, 251)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(155, 16)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Early leave allowed from"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(14, 277)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 16)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Shift end"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(14, 173)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(133, 16)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Break accepted from"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(14, 147)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(149, 16)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Refuse registration after"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(13, 97)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 16)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "Allow late until"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(40, 122)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(149, 16)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "Slide shift if allowed late"
        '
        'dtpStart
        '
        Me.dtpStart.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpStart.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpStart.CustomFormat = "HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(348, 68)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.ShowUpDown = True
        Me.dtpStart.Size = New System.Drawing.Size(70, 22)
        Me.dtpStart.TabIndex = 56
        '
        'dtpAllowedLate
        '
        Me.dtpAllowedLate.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpAllowedLate.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpAllowedLate.CustomFormat = "HH:mm"
        Me.dtpAllowedLate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAllowedLate.Location = New System.Drawing.Point(348, 93)
        Me.dtpAllowedLate.Name = "dtpAllowedLate"
        Me.dtpAllowedLate.ShowUpDown = True
        Me.dtpAllowedLate.Size = New System.Drawing.Size(70, 22)
        Me.dtpAllowedLate.TabIndex = 57
        '
        'dtpRefuseAfter
        '
        Me.dtpRefuseAfter.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpRefuseAfter.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpRefuseAfter.CustomFormat = "HH:mm"
        Me.dtpRefuseAfter.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRefuseAfter.Location = New System.Drawing.Point(348, 143)
        Me.dtpRefuseAfter.Name = "dtpRefuseAfter"
        Me.dtpRefuseAfter.ShowUpDown = True
        Me.dtpRefuseAfter.Size = New System.Drawing.Size(70, 22)
        Me.dtpRefuseAfter.TabIndex = 58
        '
        'dtpBreakStart
        '
        Me.dtpBreakStart.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpBreakStart.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpBreakStart.CustomFormat = "HH:mm"
        Me.dtpBreakStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBreakStart.Location = New System.Drawing.Point(348, 169)
        Me.dtpBreakStart.Name = "dtpBreakStart"
        Me.dtpBreakStart.ShowUpDown = True
        Me.dtpBreakStart.Size = New System.Drawing.Size(70, 22)
        Me.dtpBreakStart.TabIndex = 59
        '
        'dtpBreakEnd
        '
        Me.dtpBreakEnd.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpBreakEnd.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpBreakEnd.CustomFormat = "HH:mm"
        Me.dtpBreakEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBreakEnd.Location = New System.Drawing.Point(348, 195)
        Me.dtpBreakEnd.Name = "dtpBreakEnd"
        Me.dtpBreakEnd.ShowUpDown = True
        Me.dtpBreakEnd.Size = New System.Drawing.Size(70, 22)
        Me.dtpBreakEnd.TabIndex = 60
        '
        'dtpBreakTime
        '
        Me.dtpBreakTime.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpBreakTime.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpBreakTime.CustomFormat = "HH:mm"
        Me.dtpBreakTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBreakTime.Location = New System.Drawing.Point(348, 221)
        Me.dtpBreakTime.Name = "dtpBreakTime"
        Me.dtpBreakTime.ShowUpDown = True
        Me.dtpBreakTime.Size = New System.Drawing.Size(70, 22)
        Me.dtpBreakTime.TabIndex = 61
        '
        'dtpEarlyLeave
        '
        Me.dtpEarlyLeave.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpEarlyLeave.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpEarlyLeave.CustomFormat = "HH:mm"
        Me.dtpEarlyLeave.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEarlyLeave.Location = New System.Drawing.Point(348, 247)
        Me.dtpEarlyLeave.Name = "dtpEarlyLeave"
        Me.dtpEarlyLeave.ShowUpDown = True
        Me.dtpEarlyLeave.Size = New System.Drawing.Size(70, 22)
        Me.dtpEarlyLeave.TabIndex = 62
        '
        'dtpEnd
        '
        Me.dtpEnd.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpEnd.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpEnd.CustomFormat = "HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(348, 273)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.ShowUpDown = True
        Me.dtpEnd.Size = New System.Drawing.Size(70, 22)
        Me.dtpEnd.TabIndex = 63
        '
        'chkSlide
        '
        Me.chkSlide.AutoSize = True
        Me.chkSlide.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.chkSlide.Location = New System.Drawing.Point(18, 122)
        Me.chkSlide.Name = "chkSlide"
        Me.chkSlide.Size = New System.Drawing.Size(15, 14)
        Me.chkSlide.TabIndex = 64
        Me.chkSlide.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(14, 303)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(128, 16)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Overtime if stay after"
        '
        'dtpOvertimeAfter
        '
        Me.dtpOvertimeAfter.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpOvertimeAfter.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpOvertimeAfter.CustomFormat = "HH:mm"
        Me.dtpOvertimeAfter.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOvertimeAfter.Location = New System.Drawing.Point(348, 299)
        Me.dtpOvertimeAfter.Name = "dtpOvertimeAfter"
        Me.dtpOvertimeAfter.ShowUpDown = True
        Me.dtpOvertimeAfter.Size = New System.Drawing.Size(70, 22)
        Me.dtpOvertimeAfter.TabIndex = 66
        '
        'dtpOvertimeMax
        '
        Me.dtpOvertimeMax.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpOvertimeMax.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpOvertimeMax.CustomFormat = "HH:mm"
        Me.dtpOvertimeMax.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOvertimeMax.Location = New System.Drawing.Point(348, 325)
        Me.dtpOvertimeMax.Name = "dtpOvertimeMax"
        Me.dtpOvertimeMax.ShowUpDown = True
        Me.dtpOvertimeMax.Size = New System.Drawing.Size(70, 22)
        Me.dtpOvertimeMax.TabIndex = 68
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(14, 329)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 16)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "Overtime Limit time"
        '
        'chkMissInMiss
        '
        Me.chkMissInMiss.AutoSize = True
        Me.chkMissInMiss.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.chkMissInMiss.Location = New System.Drawing.Point(17, 401)
        Me.chkMissInMiss.Name = "chkMissInMiss"
        Me.chkMissInMiss.Size = New System.Drawing.Size(15, 14)
        Me.chkMissInMiss.TabIndex = 70
        Me.chkMissInMiss.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(40, 399)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(257, 16)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Treat ""Missing In event"" period as Missing"
        '
        'chkMissOutMiss
        '
        Me.chkMissOutMiss.AutoSize = True
        Me.chkMissOutMiss.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.chkMissOutMiss.Location = New System.Drawing.Point(17, 420)
        Me.chkMissOutMiss.Name = "chkMissOutMiss"
        Me.chkMissOutMiss.Size = New System.Drawing.Size(15, 14)
        Me.chkMissOutMiss.TabIndex = 72
        Me.chkMissOutMiss.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(40, 418)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(267, 16)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Treat ""Missing Out event"" period as Missing"
        '
        'chkAddBreakToWork
        '
        Me.chkAddBreakToWork.AutoSize = True
        Me.chkAddBreakToWork.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.chkAddBreakToWork.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAddBreakToWork.Location = New System.Drawing.Point(17, 383)
        Me.chkAddBreakToWork.Name = "chkAddBreakToWork"
        Me.chkAddBreakToWork.Size = New System.Drawing.Size(15, 14)
        Me.chkAddBreakToWork.TabIndex = 74
        Me.chkAddBreakToWork.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(40, 381)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(155, 16)
        Me.Label16.TabIndex = 73
        Me.Label16.Text = "Treat break time as work"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(40, 363)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(198, 16)
        Me.Label17.TabIndex = 75
        Me.Label17.Text = "Treat unused break as overtime"
        '
        'chkAddUnusedBreakAsOvertime
        '
        Me.chkAddUnusedBreakAsOvertime.AutoSize = True
        Me.chkAddUnusedBreakAsOvertime.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.chkAddUnusedBreakAsOvertime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAddUnusedBreakAsOvertime.Location = New System.Drawing.Point(17, 365)
        Me.chkAddUnusedBreakAsOvertime.Name = "chkAddUnusedBreakAsOvertime"
        Me.chkAddUnusedBreakAsOvertime.Size = New System.Drawing.Size(15, 14)
        Me.chkAddUnusedBreakAsOvertime.TabIndex = 76
        Me.chkAddUnusedBreakAsOvertime.UseVisualStyleBackColor = True
        '
        'gbMasterParameters
        '
        Me.gbMasterParameters.Controls.Add(Me.dtpMarkHalfDay)
        Me.gbMasterParameters.Controls.Add(Me.Label18)
        Me.gbMasterParameters.Controls.Add(Me.dtpMarkAbsent)
        Me.gbMasterParameters.Controls.Add(Me.Label19)
        Me.gbMasterParameters.Location = New System.Drawing.Point(6, 451)
        Me.gbMasterParameters.Name = "gbMasterParameters"
        Me.gbMasterParameters.Size = New System.Drawing.Size(431, 76)
        Me.gbMasterParameters.TabIndex = 77
        Me.gbMasterParameters.TabStop = False
        Me.gbMasterParameters.Text = "Master report settings"
        '
        'dtpMarkHalfDay
        '
        Me.dtpMarkHalfDay.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpMarkHalfDay.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpMarkHalfDay.CustomFormat = "HH:mm"
        Me.dtpMarkHalfDay.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMarkHalfDay.Location = New System.Drawing.Point(347, 43)
        Me.dtpMarkHalfDay.Name = "dtpMarkHalfDay"
        Me.dtpMarkHalfDay.ShowUpDown = True
        Me.dtpMarkHalfDay.Size = New System.Drawing.Size(70, 22)
        Me.dtpMarkHalfDay.TabIndex = 72
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(13, 47)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(165, 16)
        Me.Label18.TabIndex = 71
        Me.Label18.Text = "Mark Half day for less than"
        '
        'dtpMarkAbsent
        '
        Me.dtpMarkAbsent.CalendarForeColor = System.Drawing.Color.Black
        Me.dtpMarkAbsent.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtpMarkAbsent.CustomFormat = "HH:mm"
        Me.dtpMarkAbsent.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMarkAbsent.Location = New System.Drawing.Point(347, 17)
        Me.dtpMarkAbsent.Name = "dtpMarkAbsent"
        Me.dtpMarkAbsent.ShowUpDown = True
        Me.dtpMarkAbsent.Size = New System.Drawing.Size(70, 22)
        Me.dtpMarkAbsent.TabIndex = 70
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(13, 21)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(157, 16)
        Me.Label19.TabIndex = 69
        Me.Label19.Text = "Mark Absent for less than"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(648, 10)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmShift
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(692, 539)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.gbMasterParameters)
        Me.Controls.Add(Me.chkAddUnusedBreakAsOvertime)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.chkAddBreakToWork)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.chkMissOutMiss)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.chkMissInMiss)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.dtpOvertimeMax)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.dtpOvertimeAfter)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.chkSlide)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.dtpEarlyLeave)
        Me.Controls.Add(Me.dtpBreakTime)
        Me.Controls.Add(Me.dtpBreakEnd)
        Me.Controls.Add(Me.dtpBreakStart)
        Me.Controls.Add(Me.dtpRefuseAfter)
        Me.Controls.Add(Me.dtpAllowedLate)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.gbWeekdays)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpAccept)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.btnSave)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShift"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Shift"
        Me.gbWeekdays.ResumeLayout(false)
        Me.gbWeekdays.PerformLayout
        Me.gbMasterParameters.ResumeLayout(false)
        Me.gbMasterParameters.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents btnSave As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents chkWD1 As CheckBox
    Friend WithEvents chkWD0 As CheckBox
    Friend WithEvents chkWD7 As CheckBox
    Friend WithEvents chkWD6 As CheckBox
    Friend WithEvents chkWD5 As CheckBox
    Friend WithEvents chkWD4 As CheckBox
    Friend WithEvents chkWD3 As CheckBox
    Friend WithEvents chkWD2 As CheckBox
    Friend WithEvents dtpAccept As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents gbWeekdays As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents dtpStart As DateTimePicker
    Friend WithEvents dtpAllowedLate As DateTimePicker
    Friend WithEvents dtpRefuseAfter As DateTimePicker
    Friend WithEvents dtpBreakStart As DateTimePicker
    Friend WithEvents dtpBreakEnd As DateTimePicker
    Friend WithEvents dtpBreakTime As DateTimePicker
    Friend WithEvents dtpEarlyLeave As DateTimePicker
    Friend WithEvents dtpEnd As DateTimePicker
    Friend WithEvents chkSlide As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents dtpOvertimeAfter As DateTimePicker
    Friend WithEvents dtpOvertimeMax As DateTimePicker
    Friend WithEvents Label13 As Label
    Friend WithEvents chkMissInMiss As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents chkMissOutMiss As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents chkAddBreakToWork As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents chkAddUnusedBreakAsOvertime As CheckBox
    Friend WithEvents gbMasterParameters As GroupBox
    Friend WithEvents dtpMarkHalfDay As DateTimePicker
    Friend WithEvents Label18 As Label
    Friend WithEvents dtpMarkAbsent As DateTimePicker
    Friend WithEvents Label19 As Label
    Friend WithEvents btnHelp As Button
End Class
