<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGAPB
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
        Me.clbControllers = New System.Windows.Forms.CheckedListBox()
        Me.clbReaders = New System.Windows.Forms.CheckedListBox()
        Me.lblControlers = New System.Windows.Forms.Label()
        Me.lblReaders = New System.Windows.Forms.Label()
        Me.lblComTimeout = New System.Windows.Forms.Label()
        Me.txtComTimeout = New System.Windows.Forms.TextBox()
        Me.txtRepeatAccessTimeout = New System.Windows.Forms.TextBox()
        Me.lblRepeatAccessTimeout = New System.Windows.Forms.Label()
        Me.txtGAPBTimeot = New System.Windows.Forms.TextBox()
        Me.lblGAPBTimeout = New System.Windows.Forms.Label()
        Me.cbAutoReset = New System.Windows.Forms.CheckBox()
        Me.dtpAutoResetTime = New System.Windows.Forms.DateTimePicker()
        Me.cbEnableGAPB = New System.Windows.Forms.CheckBox()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.lblComTOSeconds = New System.Windows.Forms.Label()
        Me.lblSeconds1 = New System.Windows.Forms.Label()
        Me.lblSeconds2 = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(9, 13)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(30, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Ime"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(158, 10)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(255, 22)
        Me.txtName.TabIndex = 1
        '
        'clbControllers
        '
        Me.clbControllers.FormattingEnabled = True
        Me.clbControllers.Location = New System.Drawing.Point(12, 204)
        Me.clbControllers.Name = "clbControllers"
        Me.clbControllers.Size = New System.Drawing.Size(318, 157)
        Me.clbControllers.Sorted = True
        Me.clbControllers.TabIndex = 2
        '
        'clbReaders
        '
        Me.clbReaders.CheckOnClick = True
        Me.clbReaders.FormattingEnabled = True
        Me.clbReaders.Location = New System.Drawing.Point(341, 204)
        Me.clbReaders.Name = "clbReaders"
        Me.clbReaders.Size = New System.Drawing.Size(310, 157)
        Me.clbReaders.Sorted = True
        Me.clbReaders.TabIndex = 3
        '
        'lblControlers
        '
        Me.lblControlers.AutoSize = True
        Me.lblControlers.Location = New System.Drawing.Point(9, 185)
        Me.lblControlers.Name = "lblControlers"
        Me.lblControlers.Size = New System.Drawing.Size(64, 16)
        Me.lblControlers.TabIndex = 4
        Me.lblControlers.Text = "Kontroleri"
        '
        'lblReaders
        '
        Me.lblReaders.AutoSize = True
        Me.lblReaders.Location = New System.Drawing.Point(338, 185)
        Me.lblReaders.Name = "lblReaders"
        Me.lblReaders.Size = New System.Drawing.Size(39, 16)
        Me.lblReaders.TabIndex = 5
        Me.lblReaders.Text = "citaci"
        '
        'lblComTimeout
        '
        Me.lblComTimeout.AutoSize = True
        Me.lblComTimeout.Location = New System.Drawing.Point(9, 63)
        Me.lblComTimeout.Name = "lblComTimeout"
        Me.lblComTimeout.Size = New System.Drawing.Size(84, 16)
        Me.lblComTimeout.TabIndex = 6
        Me.lblComTimeout.Text = "com time-out"
        '
        'txtComTimeout
        '
        Me.txtComTimeout.Location = New System.Drawing.Point(311, 60)
        Me.txtComTimeout.Name = "txtComTimeout"
        Me.txtComTimeout.Size = New System.Drawing.Size(37, 22)
        Me.txtComTimeout.TabIndex = 7
        Me.txtComTimeout.Text = "60"
        Me.txtComTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRepeatAccessTimeout
        '
        Me.txtRepeatAccessTimeout.Location = New System.Drawing.Point(311, 88)
        Me.txtRepeatAccessTimeout.Name = "txtRepeatAccessTimeout"
        Me.txtRepeatAccessTimeout.Size = New System.Drawing.Size(37, 22)
        Me.txtRepeatAccessTimeout.TabIndex = 9
        Me.txtRepeatAccessTimeout.Text = "0"
        Me.txtRepeatAccessTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRepeatAccessTimeout
        '
        Me.lblRepeatAccessTimeout.AutoSize = True
        Me.lblRepeatAccessTimeout.Location = New System.Drawing.Point(9, 91)
        Me.lblRepeatAccessTimeout.Name = "lblRepeatAccessTimeout"
        Me.lblRepeatAccessTimeout.Size = New System.Drawing.Size(144, 16)
        Me.lblRepeatAccessTimeout.TabIndex = 8
        Me.lblRepeatAccessTimeout.Text = "repeat access time-out"
        '
        'txtGAPBTimeot
        '
        Me.txtGAPBTimeot.Location = New System.Drawing.Point(311, 116)
        Me.txtGAPBTimeot.Name = "txtGAPBTimeot"
        Me.txtGAPBTimeot.Size = New System.Drawing.Size(37, 22)
        Me.txtGAPBTimeot.TabIndex = 11
        Me.txtGAPBTimeot.Text = "0"
        Me.txtGAPBTimeot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGAPBTimeout
        '
        Me.lblGAPBTimeout.AutoSize = True
        Me.lblGAPBTimeout.Location = New System.Drawing.Point(9, 119)
        Me.lblGAPBTimeout.Name = "lblGAPBTimeout"
        Me.lblGAPBTimeout.Size = New System.Drawing.Size(95, 16)
        Me.lblGAPBTimeout.TabIndex = 10
        Me.lblGAPBTimeout.Text = "GAPB time-out"
        '
        'cbAutoReset
        '
        Me.cbAutoReset.AutoSize = True
        Me.cbAutoReset.Location = New System.Drawing.Point(12, 146)
        Me.cbAutoReset.Name = "cbAutoReset"
        Me.cbAutoReset.Size = New System.Drawing.Size(84, 20)
        Me.cbAutoReset.TabIndex = 12
        Me.cbAutoReset.Text = "Autoreset"
        Me.cbAutoReset.UseVisualStyleBackColor = True
        '
        'dtpAutoResetTime
        '
        Me.dtpAutoResetTime.CustomFormat = "HH:mm"
        Me.dtpAutoResetTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAutoResetTime.Location = New System.Drawing.Point(311, 144)
        Me.dtpAutoResetTime.Name = "dtpAutoResetTime"
        Me.dtpAutoResetTime.ShowUpDown = True
        Me.dtpAutoResetTime.Size = New System.Drawing.Size(66, 22)
        Me.dtpAutoResetTime.TabIndex = 13
        Me.dtpAutoResetTime.Value = New Date(2016, 5, 25, 0, 0, 0, 0)
        '
        'cbEnableGAPB
        '
        Me.cbEnableGAPB.AutoSize = True
        Me.cbEnableGAPB.Location = New System.Drawing.Point(12, 40)
        Me.cbEnableGAPB.Name = "cbEnableGAPB"
        Me.cbEnableGAPB.Size = New System.Drawing.Size(107, 20)
        Me.cbEnableGAPB.TabIndex = 14
        Me.cbEnableGAPB.Text = "EnableGAPB"
        Me.cbEnableGAPB.UseVisualStyleBackColor = True
        '
        'btnChange
        '
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(118, 374)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(97, 78)
        Me.btnChange.TabIndex = 15
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'lblComTOSeconds
        '
        Me.lblComTOSeconds.AutoSize = True
        Me.lblComTOSeconds.Location = New System.Drawing.Point(354, 63)
        Me.lblComTOSeconds.Name = "lblComTOSeconds"
        Me.lblComTOSeconds.Size = New System.Drawing.Size(60, 16)
        Me.lblComTOSeconds.TabIndex = 16
        Me.lblComTOSeconds.Text = "seconds"
        '
        'lblSeconds1
        '
        Me.lblSeconds1.AutoSize = True
        Me.lblSeconds1.Location = New System.Drawing.Point(354, 91)
        Me.lblSeconds1.Name = "lblSeconds1"
        Me.lblSeconds1.Size = New System.Drawing.Size(60, 16)
        Me.lblSeconds1.TabIndex = 17
        Me.lblSeconds1.Text = "seconds"
        '
        'lblSeconds2
        '
        Me.lblSeconds2.AutoSize = True
        Me.lblSeconds2.Location = New System.Drawing.Point(354, 119)
        Me.lblSeconds2.Name = "lblSeconds2"
        Me.lblSeconds2.Size = New System.Drawing.Size(60, 16)
        Me.lblSeconds2.TabIndex = 18
        Me.lblSeconds2.Text = "seconds"
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(257, 374)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(381, 77)
        Me.lblWarning.TabIndex = 19
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(12, 419)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmGAPB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 464)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.lblSeconds2)
        Me.Controls.Add(Me.lblSeconds1)
        Me.Controls.Add(Me.lblComTOSeconds)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.cbEnableGAPB)
        Me.Controls.Add(Me.dtpAutoResetTime)
        Me.Controls.Add(Me.cbAutoReset)
        Me.Controls.Add(Me.txtGAPBTimeot)
        Me.Controls.Add(Me.lblGAPBTimeout)
        Me.Controls.Add(Me.txtRepeatAccessTimeout)
        Me.Controls.Add(Me.lblRepeatAccessTimeout)
        Me.Controls.Add(Me.txtComTimeout)
        Me.Controls.Add(Me.lblComTimeout)
        Me.Controls.Add(Me.lblReaders)
        Me.Controls.Add(Me.lblControlers)
        Me.Controls.Add(Me.clbReaders)
        Me.Controls.Add(Me.clbControllers)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmGAPB"
        Me.ShowIcon = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents clbControllers As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbReaders As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblControlers As System.Windows.Forms.Label
    Friend WithEvents lblReaders As System.Windows.Forms.Label
    Friend WithEvents lblComTimeout As System.Windows.Forms.Label
    Friend WithEvents txtComTimeout As System.Windows.Forms.TextBox
    Friend WithEvents txtRepeatAccessTimeout As System.Windows.Forms.TextBox
    Friend WithEvents lblRepeatAccessTimeout As System.Windows.Forms.Label
    Friend WithEvents txtGAPBTimeot As System.Windows.Forms.TextBox
    Friend WithEvents lblGAPBTimeout As System.Windows.Forms.Label
    Friend WithEvents cbAutoReset As System.Windows.Forms.CheckBox
    Friend WithEvents dtpAutoResetTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbEnableGAPB As System.Windows.Forms.CheckBox
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents lblComTOSeconds As System.Windows.Forms.Label
    Friend WithEvents lblSeconds1 As System.Windows.Forms.Label
    Friend WithEvents lblSeconds2 As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
