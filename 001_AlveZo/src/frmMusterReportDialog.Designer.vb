<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusterReportDialog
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
        Me.lblMusterTime = New System.Windows.Forms.Label()
        Me.dtpTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.gbListFilter = New System.Windows.Forms.GroupBox()
        Me.rbListSafeUsers = New System.Windows.Forms.RadioButton()
        Me.rbListUnsafeUsers = New System.Windows.Forms.RadioButton()
        Me.rbListAllUsers = New System.Windows.Forms.RadioButton()
        Me.checkExpiryTime = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.dtpExpiryTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.gbListFilter.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMusterTime
        '
        Me.lblMusterTime.AutoSize = True
        Me.lblMusterTime.Location = New System.Drawing.Point(29, 24)
        Me.lblMusterTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMusterTime.Name = "lblMusterTime"
        Me.lblMusterTime.Size = New System.Drawing.Size(107, 20)
        Me.lblMusterTime.TabIndex = 0
        Me.lblMusterTime.Text = "lblMusterTime"
        '
        'dtpTime
        '
        Me.dtpTime.CustomFormat = "HH:mm:ss"
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTime.Location = New System.Drawing.Point(32, 53)
        Me.dtpTime.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.ShowUpDown = True
        Me.dtpTime.Size = New System.Drawing.Size(128, 26)
        Me.dtpTime.TabIndex = 1
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = ""
        Me.dtpDate.Location = New System.Drawing.Point(185, 53)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(368, 26)
        Me.dtpDate.TabIndex = 2
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(151, 370)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(100, 48)
        Me.btnCreate.TabIndex = 3
        Me.btnCreate.Text = "Creat"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(357, 370)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 48)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cance"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(17, 386)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'gbListFilter
        '
        Me.gbListFilter.Controls.Add(Me.rbListSafeUsers)
        Me.gbListFilter.Controls.Add(Me.rbListUnsafeUsers)
        Me.gbListFilter.Controls.Add(Me.rbListAllUsers)
        Me.gbListFilter.Location = New System.Drawing.Point(32, 96)
        Me.gbListFilter.Name = "gbListFilter"
        Me.gbListFilter.Size = New System.Drawing.Size(521, 120)
        Me.gbListFilter.TabIndex = 159
        Me.gbListFilter.TabStop = False
        Me.gbListFilter.Text = "gbListFilter"
        '
        'rbListSafeUsers
        '
        Me.rbListSafeUsers.AutoSize = True
        Me.rbListSafeUsers.Location = New System.Drawing.Point(25, 55)
        Me.rbListSafeUsers.Name = "rbListSafeUsers"
        Me.rbListSafeUsers.Size = New System.Drawing.Size(142, 24)
        Me.rbListSafeUsers.TabIndex = 2
        Me.rbListSafeUsers.Text = "rbListSafeUsers"
        Me.rbListSafeUsers.UseVisualStyleBackColor = True
        '
        'rbListUnsafeUsers
        '
        Me.rbListUnsafeUsers.AutoSize = True
        Me.rbListUnsafeUsers.Location = New System.Drawing.Point(25, 85)
        Me.rbListUnsafeUsers.Name = "rbListUnsafeUsers"
        Me.rbListUnsafeUsers.Size = New System.Drawing.Size(160, 24)
        Me.rbListUnsafeUsers.TabIndex = 1
        Me.rbListUnsafeUsers.Text = "rbListUnsafeUsers"
        Me.rbListUnsafeUsers.UseVisualStyleBackColor = True
        '
        'rbListAllUsers
        '
        Me.rbListAllUsers.AutoSize = True
        Me.rbListAllUsers.Checked = True
        Me.rbListAllUsers.Location = New System.Drawing.Point(25, 25)
        Me.rbListAllUsers.Name = "rbListAllUsers"
        Me.rbListAllUsers.Size = New System.Drawing.Size(125, 24)
        Me.rbListAllUsers.TabIndex = 0
        Me.rbListAllUsers.TabStop = True
        Me.rbListAllUsers.Text = "rbListAllUsers"
        Me.rbListAllUsers.UseVisualStyleBackColor = True
        '
        'checkExpiryTime
        '
        Me.checkExpiryTime.Location = New System.Drawing.Point(3, 3)
        Me.checkExpiryTime.Name = "checkExpiryTime"
        Me.checkExpiryTime.Size = New System.Drawing.Size(509, 65)
        Me.checkExpiryTime.TabIndex = 160
        Me.checkExpiryTime.Text = "checkExpiryTime"
        Me.checkExpiryTime.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel1.Controls.Add(Me.checkExpiryTime)
        Me.FlowLayoutPanel1.Controls.Add(Me.dtpExpiryTime)
        Me.FlowLayoutPanel1.Controls.Add(Me.dtpExpiryDate)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(32, 222)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(521, 116)
        Me.FlowLayoutPanel1.TabIndex = 161
        '
        'dtpExpiryTime
        '
        Me.dtpExpiryTime.CustomFormat = "HH:mm:ss"
        Me.dtpExpiryTime.Enabled = False
        Me.dtpExpiryTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiryTime.Location = New System.Drawing.Point(3, 75)
        Me.dtpExpiryTime.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dtpExpiryTime.Name = "dtpExpiryTime"
        Me.dtpExpiryTime.ShowUpDown = True
        Me.dtpExpiryTime.Size = New System.Drawing.Size(112, 26)
        Me.dtpExpiryTime.TabIndex = 162
        Me.dtpExpiryTime.Value = New Date(2017, 2, 2, 0, 0, 0, 0)
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.CustomFormat = ""
        Me.dtpExpiryDate.Enabled = False
        Me.dtpExpiryDate.Location = New System.Drawing.Point(121, 74)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Size = New System.Drawing.Size(368, 26)
        Me.dtpExpiryDate.TabIndex = 163
        '
        'frmMusterReportDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 430)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.gbListFilter)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.dtpTime)
        Me.Controls.Add(Me.lblMusterTime)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusterReportDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Muster Report"
        Me.gbListFilter.ResumeLayout(False)
        Me.gbListFilter.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMusterTime As Label
    Friend WithEvents dtpTime As DateTimePicker
    Friend WithEvents dtpDate As DateTimePicker
    Friend WithEvents btnCreate As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents gbListFilter As GroupBox
    Friend WithEvents rbListSafeUsers As RadioButton
    Friend WithEvents rbListUnsafeUsers As RadioButton
    Friend WithEvents rbListAllUsers As RadioButton
    Friend WithEvents checkExpiryTime As CheckBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents dtpExpiryTime As DateTimePicker
    Friend WithEvents dtpExpiryDate As DateTimePicker
End Class
