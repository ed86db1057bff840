<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUsersFilter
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
        Me.chkAccessLevel = New System.Windows.Forms.CheckBox()
        Me.cbAL = New System.Windows.Forms.ComboBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.cbDepartment = New System.Windows.Forms.ComboBox()
        Me.chkDepartment = New System.Windows.Forms.CheckBox()
        Me.cbWorkgroup = New System.Windows.Forms.ComboBox()
        Me.chkWorkgroup = New System.Windows.Forms.CheckBox()
        Me.dtpValidStart = New System.Windows.Forms.DateTimePicker()
        Me.chkValid = New System.Windows.Forms.CheckBox()
        Me.dtpValidEnd = New System.Windows.Forms.DateTimePicker()
        Me.chkExpire = New System.Windows.Forms.CheckBox()
        Me.panelStart = New System.Windows.Forms.Panel()
        Me.rbStartBefore = New System.Windows.Forms.RadioButton()
        Me.rbStartAfter = New System.Windows.Forms.RadioButton()
        Me.panelExpire = New System.Windows.Forms.Panel()
        Me.rbEndBefore = New System.Windows.Forms.RadioButton()
        Me.rbEndAfter = New System.Windows.Forms.RadioButton()
        Me.chkAPB = New System.Windows.Forms.CheckBox()
        Me.panelAPB = New System.Windows.Forms.Panel()
        Me.rbAPBNo = New System.Windows.Forms.RadioButton()
        Me.rbAPBYes = New System.Windows.Forms.RadioButton()
        Me.panelSingle = New System.Windows.Forms.Panel()
        Me.rbSingleNo = New System.Windows.Forms.RadioButton()
        Me.rbSingleYes = New System.Windows.Forms.RadioButton()
        Me.chkSingleEntry = New System.Windows.Forms.CheckBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.chkName = New System.Windows.Forms.CheckBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkJobTitle = New System.Windows.Forms.CheckBox()
        Me.txtJobTitle = New System.Windows.Forms.TextBox()
        Me.txtBlood = New System.Windows.Forms.TextBox()
        Me.chkBloodGroup = New System.Windows.Forms.CheckBox()
        Me.txtDetail5 = New System.Windows.Forms.TextBox()
        Me.txtDetail4 = New System.Windows.Forms.TextBox()
        Me.txtDetail3 = New System.Windows.Forms.TextBox()
        Me.txtDetail2 = New System.Windows.Forms.TextBox()
        Me.txtDetail1 = New System.Windows.Forms.TextBox()
        Me.chkDetail1 = New System.Windows.Forms.CheckBox()
        Me.chkDetail2 = New System.Windows.Forms.CheckBox()
        Me.chkDetail3 = New System.Windows.Forms.CheckBox()
        Me.chkDetail4 = New System.Windows.Forms.CheckBox()
        Me.chkDetail5 = New System.Windows.Forms.CheckBox()
        Me.panelStart.SuspendLayout()
        Me.panelExpire.SuspendLayout()
        Me.panelAPB.SuspendLayout()
        Me.panelSingle.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAccessLevel
        '
        Me.chkAccessLevel.AutoSize = True
        Me.chkAccessLevel.Location = New System.Drawing.Point(12, 10)
        Me.chkAccessLevel.Name = "chkAccessLevel"
        Me.chkAccessLevel.Size = New System.Drawing.Size(108, 20)
        Me.chkAccessLevel.TabIndex = 0
        Me.chkAccessLevel.Text = "Access Level"
        Me.chkAccessLevel.UseVisualStyleBackColor = True
        '
        'cbAL
        '
        Me.cbAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAL.FormattingEnabled = True
        Me.cbAL.Location = New System.Drawing.Point(200, 8)
        Me.cbAL.Margin = New System.Windows.Forms.Padding(4)
        Me.cbAL.Name = "cbAL"
        Me.cbAL.Size = New System.Drawing.Size(275, 24)
        Me.cbAL.Sorted = True
        Me.cbAL.TabIndex = 1
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(410, 357)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(188, 41)
        Me.btnApply.TabIndex = 2
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'cbDepartment
        '
        Me.cbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepartment.FormattingEnabled = True
        Me.cbDepartment.Location = New System.Drawing.Point(200, 40)
        Me.cbDepartment.Margin = New System.Windows.Forms.Padding(4)
        Me.cbDepartment.Name = "cbDepartment"
        Me.cbDepartment.Size = New System.Drawing.Size(275, 24)
        Me.cbDepartment.Sorted = True
        Me.cbDepartment.TabIndex = 4
        '
        'chkDepartment
        '
        Me.chkDepartment.AutoSize = True
        Me.chkDepartment.Location = New System.Drawing.Point(12, 42)
        Me.chkDepartment.Name = "chkDepartment"
        Me.chkDepartment.Size = New System.Drawing.Size(97, 20)
        Me.chkDepartment.TabIndex = 3
        Me.chkDepartment.Text = "Department"
        Me.chkDepartment.UseVisualStyleBackColor = True
        '
        'cbWorkgroup
        '
        Me.cbWorkgroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWorkgroup.FormattingEnabled = True
        Me.cbWorkgroup.Location = New System.Drawing.Point(200, 72)
        Me.cbWorkgroup.Margin = New System.Windows.Forms.Padding(4)
        Me.cbWorkgroup.Name = "cbWorkgroup"
        Me.cbWorkgroup.Size = New System.Drawing.Size(275, 24)
        Me.cbWorkgroup.Sorted = True
        Me.cbWorkgroup.TabIndex = 6
        '
        'chkWorkgroup
        '
        Me.chkWorkgroup.AutoSize = True
        Me.chkWorkgroup.Location = New System.Drawing.Point(12, 74)
        Me.chkWorkgroup.Name = "chkWorkgroup"
        Me.chkWorkgroup.Size = New System.Drawing.Size(94, 20)
        Me.chkWorkgroup.TabIndex = 5
        Me.chkWorkgroup.Text = "Workgroup"
        Me.chkWorkgroup.UseVisualStyleBackColor = True
        '
        'dtpValidStart
        '
        Me.dtpValidStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidStart.Location = New System.Drawing.Point(152, 16)
        Me.dtpValidStart.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpValidStart.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.dtpValidStart.MinDate = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.dtpValidStart.Name = "dtpValidStart"
        Me.dtpValidStart.Size = New System.Drawing.Size(120, 22)
        Me.dtpValidStart.TabIndex = 7
        Me.dtpValidStart.Value = New Date(2010, 1, 1, 0, 0, 0, 0)
        '
        'chkValid
        '
        Me.chkValid.AutoSize = True
        Me.chkValid.Location = New System.Drawing.Point(12, 123)
        Me.chkValid.Name = "chkValid"
        Me.chkValid.Size = New System.Drawing.Size(106, 20)
        Me.chkValid.TabIndex = 8
        Me.chkValid.Text = "Validity starts"
        Me.chkValid.UseVisualStyleBackColor = True
        '
        'dtpValidEnd
        '
        Me.dtpValidEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidEnd.Location = New System.Drawing.Point(152, 13)
        Me.dtpValidEnd.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpValidEnd.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.dtpValidEnd.MinDate = New Date(2009, 12, 31, 0, 0, 0, 0)
        Me.dtpValidEnd.Name = "dtpValidEnd"
        Me.dtpValidEnd.Size = New System.Drawing.Size(120, 22)
        Me.dtpValidEnd.TabIndex = 9
        Me.dtpValidEnd.Value = New Date(2010, 1, 1, 0, 0, 0, 0)
        '
        'chkExpire
        '
        Me.chkExpire.AutoSize = True
        Me.chkExpire.Location = New System.Drawing.Point(12, 184)
        Me.chkExpire.Name = "chkExpire"
        Me.chkExpire.Size = New System.Drawing.Size(118, 20)
        Me.chkExpire.TabIndex = 10
        Me.chkExpire.Text = "Validity expires"
        Me.chkExpire.UseVisualStyleBackColor = True
        '
        'panelStart
        '
        Me.panelStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelStart.Controls.Add(Me.rbStartBefore)
        Me.panelStart.Controls.Add(Me.rbStartAfter)
        Me.panelStart.Controls.Add(Me.dtpValidStart)
        Me.panelStart.Location = New System.Drawing.Point(197, 104)
        Me.panelStart.Name = "panelStart"
        Me.panelStart.Size = New System.Drawing.Size(278, 54)
        Me.panelStart.TabIndex = 11
        '
        'rbStartBefore
        '
        Me.rbStartBefore.AutoSize = True
        Me.rbStartBefore.Location = New System.Drawing.Point(3, 29)
        Me.rbStartBefore.Name = "rbStartBefore"
        Me.rbStartBefore.Size = New System.Drawing.Size(66, 20)
        Me.rbStartBefore.TabIndex = 1
        Me.rbStartBefore.Text = "Before"
        Me.rbStartBefore.UseVisualStyleBackColor = True
        '
        'rbStartAfter
        '
        Me.rbStartAfter.AutoSize = True
        Me.rbStartAfter.Checked = True
        Me.rbStartAfter.Location = New System.Drawing.Point(3, 3)
        Me.rbStartAfter.Name = "rbStartAfter"
        Me.rbStartAfter.Size = New System.Drawing.Size(53, 20)
        Me.rbStartAfter.TabIndex = 0
        Me.rbStartAfter.TabStop = True
        Me.rbStartAfter.Text = "After"
        Me.rbStartAfter.UseVisualStyleBackColor = True
        '
        'panelExpire
        '
        Me.panelExpire.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelExpire.Controls.Add(Me.rbEndBefore)
        Me.panelExpire.Controls.Add(Me.rbEndAfter)
        Me.panelExpire.Controls.Add(Me.dtpValidEnd)
        Me.panelExpire.Location = New System.Drawing.Point(197, 166)
        Me.panelExpire.Name = "panelExpire"
        Me.panelExpire.Size = New System.Drawing.Size(278, 54)
        Me.panelExpire.TabIndex = 12
        '
        'rbEndBefore
        '
        Me.rbEndBefore.AutoSize = True
        Me.rbEndBefore.Location = New System.Drawing.Point(3, 29)
        Me.rbEndBefore.Name = "rbEndBefore"
        Me.rbEndBefore.Size = New System.Drawing.Size(66, 20)
        Me.rbEndBefore.TabIndex = 1
        Me.rbEndBefore.Text = "Before"
        Me.rbEndBefore.UseVisualStyleBackColor = True
        '
        'rbEndAfter
        '
        Me.rbEndAfter.AutoSize = True
        Me.rbEndAfter.Checked = True
        Me.rbEndAfter.Location = New System.Drawing.Point(3, 3)
        Me.rbEndAfter.Name = "rbEndAfter"
        Me.rbEndAfter.Size = New System.Drawing.Size(53, 20)
        Me.rbEndAfter.TabIndex = 0
        Me.rbEndAfter.TabStop = True
        Me.rbEndAfter.Text = "After"
        Me.rbEndAfter.UseVisualStyleBackColor = True
        '
        'chkAPB
        '
        Me.chkAPB.AutoSize = True
        Me.chkAPB.Location = New System.Drawing.Point(12, 231)
        Me.chkAPB.Name = "chkAPB"
        Me.chkAPB.Size = New System.Drawing.Size(115, 20)
        Me.chkAPB.TabIndex = 13
        Me.chkAPB.Text = "Anti pass back"
        Me.chkAPB.UseVisualStyleBackColor = True
        '
        'panelAPB
        '
        Me.panelAPB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAPB.Controls.Add(Me.rbAPBNo)
        Me.panelAPB.Controls.Add(Me.rbAPBYes)
        Me.panelAPB.Location = New System.Drawing.Point(197, 228)
        Me.panelAPB.Name = "panelAPB"
        Me.panelAPB.Size = New System.Drawing.Size(278, 24)
        Me.panelAPB.TabIndex = 14
        '
        'rbAPBNo
        '
        Me.rbAPBNo.AutoSize = True
        Me.rbAPBNo.Dock = System.Windows.Forms.DockStyle.Right
        Me.rbAPBNo.Location = New System.Drawing.Point(180, 0)
        Me.rbAPBNo.Name = "rbAPBNo"
        Me.rbAPBNo.Size = New System.Drawing.Size(96, 22)
        Me.rbAPBNo.TabIndex = 1
        Me.rbAPBNo.Text = "Not applied"
        Me.rbAPBNo.UseVisualStyleBackColor = True
        '
        'rbAPBYes
        '
        Me.rbAPBYes.AutoSize = True
        Me.rbAPBYes.Checked = True
        Me.rbAPBYes.Dock = System.Windows.Forms.DockStyle.Left
        Me.rbAPBYes.Location = New System.Drawing.Point(0, 0)
        Me.rbAPBYes.Name = "rbAPBYes"
        Me.rbAPBYes.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.rbAPBYes.Size = New System.Drawing.Size(76, 22)
        Me.rbAPBYes.TabIndex = 0
        Me.rbAPBYes.TabStop = True
        Me.rbAPBYes.Text = "Applied"
        Me.rbAPBYes.UseVisualStyleBackColor = True
        '
        'panelSingle
        '
        Me.panelSingle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSingle.Controls.Add(Me.rbSingleNo)
        Me.panelSingle.Controls.Add(Me.rbSingleYes)
        Me.panelSingle.Location = New System.Drawing.Point(197, 260)
        Me.panelSingle.Name = "panelSingle"
        Me.panelSingle.Size = New System.Drawing.Size(278, 24)
        Me.panelSingle.TabIndex = 16
        '
        'rbSingleNo
        '
        Me.rbSingleNo.AutoSize = True
        Me.rbSingleNo.Dock = System.Windows.Forms.DockStyle.Right
        Me.rbSingleNo.Location = New System.Drawing.Point(232, 0)
        Me.rbSingleNo.Name = "rbSingleNo"
        Me.rbSingleNo.Size = New System.Drawing.Size(44, 22)
        Me.rbSingleNo.TabIndex = 1
        Me.rbSingleNo.Text = "No"
        Me.rbSingleNo.UseVisualStyleBackColor = True
        '
        'rbSingleYes
        '
        Me.rbSingleYes.AutoSize = True
        Me.rbSingleYes.Checked = True
        Me.rbSingleYes.Dock = System.Windows.Forms.DockStyle.Left
        Me.rbSingleYes.Location = New System.Drawing.Point(0, 0)
        Me.rbSingleYes.Name = "rbSingleYes"
        Me.rbSingleYes.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.rbSingleYes.Size = New System.Drawing.Size(53, 22)
        Me.rbSingleYes.TabIndex = 0
        Me.rbSingleYes.TabStop = True
        Me.rbSingleYes.Text = "Yes"
        Me.rbSingleYes.UseVisualStyleBackColor = True
        '
        'chkSingleEntry
        '
        Me.chkSingleEntry.AutoSize = True
        Me.chkSingleEntry.Location = New System.Drawing.Point(12, 263)
        Me.chkSingleEntry.Name = "chkSingleEntry"
        Me.chkSingleEntry.Size = New System.Drawing.Size(97, 20)
        Me.chkSingleEntry.TabIndex = 15
        Me.chkSingleEntry.Text = "Single entry"
        Me.chkSingleEntry.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(27, 357)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 41)
        Me.btnClear.TabIndex = 17
        Me.btnClear.Text = "Clear all"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'chkName
        '
        Me.chkName.AutoSize = True
        Me.chkName.Location = New System.Drawing.Point(520, 10)
        Me.chkName.Name = "chkName"
        Me.chkName.Size = New System.Drawing.Size(64, 20)
        Me.chkName.TabIndex = 18
        Me.chkName.Text = "Name"
        Me.chkName.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(666, 8)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.MaxLength = 40
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(339, 22)
        Me.txtName.TabIndex = 19
        '
        'chkJobTitle
        '
        Me.chkJobTitle.AutoSize = True
        Me.chkJobTitle.Location = New System.Drawing.Point(520, 40)
        Me.chkJobTitle.Name = "chkJobTitle"
        Me.chkJobTitle.Size = New System.Drawing.Size(79, 20)
        Me.chkJobTitle.TabIndex = 20
        Me.chkJobTitle.Text = "Job Title"
        Me.chkJobTitle.UseVisualStyleBackColor = True
        '
        'txtJobTitle
        '
        Me.txtJobTitle.Location = New System.Drawing.Point(666, 38)
        Me.txtJobTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtJobTitle.MaxLength = 30
        Me.txtJobTitle.Name = "txtJobTitle"
        Me.txtJobTitle.Size = New System.Drawing.Size(339, 22)
        Me.txtJobTitle.TabIndex = 21
        '
        'txtBlood
        '
        Me.txtBlood.Location = New System.Drawing.Point(666, 68)
        Me.txtBlood.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBlood.MaxLength = 10
        Me.txtBlood.Name = "txtBlood"
        Me.txtBlood.Size = New System.Drawing.Size(339, 22)
        Me.txtBlood.TabIndex = 23
        '
        'chkBloodGroup
        '
        Me.chkBloodGroup.AutoSize = True
        Me.chkBloodGroup.Location = New System.Drawing.Point(520, 70)
        Me.chkBloodGroup.Name = "chkBloodGroup"
        Me.chkBloodGroup.Size = New System.Drawing.Size(63, 20)
        Me.chkBloodGroup.TabIndex = 22
        Me.chkBloodGroup.Text = "Blood"
        Me.chkBloodGroup.UseVisualStyleBackColor = True
        '
        'txtDetail5
        '
        Me.txtDetail5.Location = New System.Drawing.Point(666, 218)
        Me.txtDetail5.MaxLength = 50
        Me.txtDetail5.Name = "txtDetail5"
        Me.txtDetail5.Size = New System.Drawing.Size(339, 22)
        Me.txtDetail5.TabIndex = 42
        '
        'txtDetail4
        '
        Me.txtDetail4.Location = New System.Drawing.Point(666, 188)
        Me.txtDetail4.MaxLength = 50
        Me.txtDetail4.Name = "txtDetail4"
        Me.txtDetail4.Size = New System.Drawing.Size(339, 22)
        Me.txtDetail4.TabIndex = 41
        '
        'txtDetail3
        '
        Me.txtDetail3.Location = New System.Drawing.Point(666, 158)
        Me.txtDetail3.MaxLength = 50
        Me.txtDetail3.Name = "txtDetail3"
        Me.txtDetail3.Size = New System.Drawing.Size(339, 22)
        Me.txtDetail3.TabIndex = 40
        '
        'txtDetail2
        '
        Me.txtDetail2.Location = New System.Drawing.Point(666, 128)
        Me.txtDetail2.MaxLength = 50
        Me.txtDetail2.Name = "txtDetail2"
        Me.txtDetail2.Size = New System.Drawing.Size(339, 22)
        Me.txtDetail2.TabIndex = 39
        '
        'txtDetail1
        '
        Me.txtDetail1.Location = New System.Drawing.Point(666, 98)
        Me.txtDetail1.MaxLength = 50
        Me.txtDetail1.Name = "txtDetail1"
        Me.txtDetail1.Size = New System.Drawing.Size(339, 22)
        Me.txtDetail1.TabIndex = 38
        '
        'chkDetail1
        '
        Me.chkDetail1.AutoSize = True
        Me.chkDetail1.Location = New System.Drawing.Point(520, 100)
        Me.chkDetail1.Name = "chkDetail1"
        Me.chkDetail1.Size = New System.Drawing.Size(72, 20)
        Me.chkDetail1.TabIndex = 43
        Me.chkDetail1.Text = "Detail 1"
        Me.chkDetail1.UseVisualStyleBackColor = True
        '
        'chkDetail2
        '
        Me.chkDetail2.AutoSize = True
        Me.chkDetail2.Location = New System.Drawing.Point(520, 130)
        Me.chkDetail2.Name = "chkDetail2"
        Me.chkDetail2.Size = New System.Drawing.Size(72, 20)
        Me.chkDetail2.TabIndex = 44
        Me.chkDetail2.Text = "Detail 2"
        Me.chkDetail2.UseVisualStyleBackColor = True
        '
        'chkDetail3
        '
        Me.chkDetail3.AutoSize = True
        Me.chkDetail3.Location = New System.Drawing.Point(520, 160)
        Me.chkDetail3.Name = "chkDetail3"
        Me.chkDetail3.Size = New System.Drawing.Size(72, 20)
        Me.chkDetail3.TabIndex = 45
        Me.chkDetail3.Text = "Detail 3"
        Me.chkDetail3.UseVisualStyleBackColor = True
        '
        'chkDetail4
        '
        Me.chkDetail4.AutoSize = True
        Me.chkDetail4.Location = New System.Drawing.Point(520, 190)
        Me.chkDetail4.Name = "chkDetail4"
        Me.chkDetail4.Size = New System.Drawing.Size(72, 20)
        Me.chkDetail4.TabIndex = 46
        Me.chkDetail4.Text = "Detail 4"
        Me.chkDetail4.UseVisualStyleBackColor = True
        '
        'chkDetail5
        '
        Me.chkDetail5.AutoSize = True
        Me.chkDetail5.Location = New System.Drawing.Point(520, 220)
        Me.chkDetail5.Name = "chkDetail5"
        Me.chkDetail5.Size = New System.Drawing.Size(72, 20)
        Me.chkDetail5.TabIndex = 47
        Me.chkDetail5.Text = "Detail 5"
        Me.chkDetail5.UseVisualStyleBackColor = True
        '
        'frmUsersFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 410)
        Me.Controls.Add(Me.chkDetail5)
        Me.Controls.Add(Me.chkDetail4)
        Me.Controls.Add(Me.chkDetail3)
        Me.Controls.Add(Me.chkDetail2)
        Me.Controls.Add(Me.chkDetail1)
        Me.Controls.Add(Me.txtDetail5)
        Me.Controls.Add(Me.txtDetail4)
        Me.Controls.Add(Me.txtDetail3)
        Me.Controls.Add(Me.txtDetail2)
        Me.Controls.Add(Me.txtDetail1)
        Me.Controls.Add(Me.txtBlood)
        Me.Controls.Add(Me.chkBloodGroup)
        Me.Controls.Add(Me.txtJobTitle)
        Me.Controls.Add(Me.chkJobTitle)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkName)
        Me.Controls.Add(Me.panelSingle)
        Me.Controls.Add(Me.panelAPB)
        Me.Controls.Add(Me.panelExpire)
        Me.Controls.Add(Me.panelStart)
        Me.Controls.Add(Me.cbWorkgroup)
        Me.Controls.Add(Me.cbDepartment)
        Me.Controls.Add(Me.cbAL)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.chkSingleEntry)
        Me.Controls.Add(Me.chkAPB)
        Me.Controls.Add(Me.chkExpire)
        Me.Controls.Add(Me.chkValid)
        Me.Controls.Add(Me.chkWorkgroup)
        Me.Controls.Add(Me.chkDepartment)
        Me.Controls.Add(Me.chkAccessLevel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmUsersFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Users Filter"
        Me.panelStart.ResumeLayout(False)
        Me.panelStart.PerformLayout()
        Me.panelExpire.ResumeLayout(False)
        Me.panelExpire.PerformLayout()
        Me.panelAPB.ResumeLayout(False)
        Me.panelAPB.PerformLayout()
        Me.panelSingle.ResumeLayout(False)
        Me.panelSingle.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkAccessLevel As CheckBox
    Private WithEvents cbAL As ComboBox
    Friend WithEvents btnApply As Button
    Private WithEvents cbDepartment As ComboBox
    Friend WithEvents chkDepartment As CheckBox
    Private WithEvents cbWorkgroup As ComboBox
    Friend WithEvents chkWorkgroup As CheckBox
    Friend WithEvents dtpValidStart As DateTimePicker
    Friend WithEvents chkValid As CheckBox
    Friend WithEvents dtpValidEnd As DateTimePicker
    Friend WithEvents chkExpire As CheckBox
    Friend WithEvents panelStart As Panel
    Friend WithEvents rbStartBefore As RadioButton
    Friend WithEvents rbStartAfter As RadioButton
    Friend WithEvents panelExpire As Panel
    Friend WithEvents rbEndBefore As RadioButton
    Friend WithEvents rbEndAfter As RadioButton
    Friend WithEvents chkAPB As CheckBox
    Friend WithEvents panelAPB As Panel
    Friend WithEvents rbAPBNo As RadioButton
    Friend WithEvents rbAPBYes As RadioButton
    Friend WithEvents panelSingle As Panel
    Friend WithEvents rbSingleNo As RadioButton
    Friend WithEvents rbSingleYes As RadioButton
    Friend WithEvents chkSingleEntry As CheckBox
    Friend WithEvents btnClear As Button
    Friend WithEvents chkName As CheckBox
    Friend WithEvents txtName As TextBox
    Friend WithEvents chkJobTitle As CheckBox
    Friend WithEvents txtJobTitle As TextBox
    Friend WithEvents txtBlood As TextBox
    Friend WithEvents chkBloodGroup As CheckBox
    Friend WithEvents txtDetail5 As TextBox
    Friend WithEvents txtDetail4 As TextBox
    Friend WithEvents txtDetail3 As TextBox
    Friend WithEvents txtDetail2 As TextBox
    Friend WithEvents txtDetail1 As TextBox
    Friend WithEvents chkDetail1 As CheckBox
    Friend WithEvents chkDetail2 As CheckBox
    Friend WithEvents chkDetail3 As CheckBox
    Friend WithEvents chkDetail4 As CheckBox
    Friend WithEvents chkDetail5 As CheckBox
End Class
