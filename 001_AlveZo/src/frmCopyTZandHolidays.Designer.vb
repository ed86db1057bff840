<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopyTZandHolidays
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCopyTZandHolidays))
        Me.tvControllers = New System.Windows.Forms.TreeView()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.chkTZ = New System.Windows.Forms.CheckBox()
        Me.chkHolidays = New System.Windows.Forms.CheckBox()
        Me.btnHelpee = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tvControllers
        '
        Me.tvControllers.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvControllers.CheckBoxes = True
        Me.tvControllers.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvControllers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tvControllers.Location = New System.Drawing.Point(0, 0)
        Me.tvControllers.Name = "tvControllers"
        Me.tvControllers.Size = New System.Drawing.Size(361, 294)
        Me.tvControllers.TabIndex = 0
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(249, 300)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(100, 23)
        Me.btnSelectAll.TabIndex = 1
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnClearAll
        '
        Me.btnClearAll.Location = New System.Drawing.Point(249, 335)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(100, 23)
        Me.btnClearAll.TabIndex = 2
        Me.btnClearAll.Text = "Clear All"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(118, 368)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(124, 54)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save && Exit"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'chkTZ
        '
        Me.chkTZ.AutoSize = True
        Me.chkTZ.Location = New System.Drawing.Point(12, 304)
        Me.chkTZ.Name = "chkTZ"
        Me.chkTZ.Size = New System.Drawing.Size(82, 17)
        Me.chkTZ.TabIndex = 4
        Me.chkTZ.Text = "Time Zones"
        Me.chkTZ.UseVisualStyleBackColor = True
        '
        'chkHolidays
        '
        Me.chkHolidays.AutoSize = True
        Me.chkHolidays.Location = New System.Drawing.Point(12, 339)
        Me.chkHolidays.Name = "chkHolidays"
        Me.chkHolidays.Size = New System.Drawing.Size(66, 17)
        Me.chkHolidays.TabIndex = 5
        Me.chkHolidays.Text = "Holidays"
        Me.chkHolidays.UseVisualStyleBackColor = True
        '
        'btnHelpee
        '
        Me.btnHelpee.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelpee.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelpee.ForeColor = System.Drawing.Color.Blue
        Me.btnHelpee.Location = New System.Drawing.Point(12, 390)
        Me.btnHelpee.Name = "btnHelpee"
        Me.btnHelpee.Size = New System.Drawing.Size(32, 32)
        Me.btnHelpee.TabIndex = 157
        Me.btnHelpee.Text = "?"
        Me.btnHelpee.UseVisualStyleBackColor = True
        '
        'frmCopyTZandHolidays
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 427)
        Me.Controls.Add(Me.btnHelpee)
        Me.Controls.Add(Me.chkHolidays)
        Me.Controls.Add(Me.chkTZ)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClearAll)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.tvControllers)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmCopyTZandHolidays"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "portal\controller"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tvControllers As TreeView
    Friend WithEvents btnSelectAll As Button
    Friend WithEvents btnClearAll As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents chkTZ As CheckBox
    Friend WithEvents chkHolidays As CheckBox
    Friend WithEvents btnHelpee As Button
End Class
