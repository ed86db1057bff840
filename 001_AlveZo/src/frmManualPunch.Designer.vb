<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManualPunch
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
        Me.cboxUsers = New System.Windows.Forms.ComboBox()
        Me.dtpDen = New System.Windows.Forms.DateTimePicker()
        Me.dtpTime = New System.Windows.Forms.DateTimePicker()
        Me.gbDetail = New System.Windows.Forms.GroupBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.cboxEvent = New System.Windows.Forms.ComboBox()
        Me.dgvEvents = New System.Windows.Forms.DataGridView()
        Me.RedBr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vreme = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Citac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nastan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Brisi = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnGetEvents = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.gbDetail.SuspendLayout()
        CType(Me.dgvEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboxUsers
        '
        Me.cboxUsers.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxUsers.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cboxUsers.FormattingEnabled = True
        Me.cboxUsers.Location = New System.Drawing.Point(266, 20)
        Me.cboxUsers.Name = "cboxUsers"
        Me.cboxUsers.Size = New System.Drawing.Size(377, 24)
        Me.cboxUsers.Sorted = True
        Me.cboxUsers.TabIndex = 0
        '
        'dtpDen
        '
        Me.dtpDen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.dtpDen.Location = New System.Drawing.Point(12, 22)
        Me.dtpDen.Name = "dtpDen"
        Me.dtpDen.Size = New System.Drawing.Size(249, 22)
        Me.dtpDen.TabIndex = 1
        '
        'dtpTime
        '
        Me.dtpTime.CustomFormat = "HH:mm:ss"
        Me.dtpTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTime.Location = New System.Drawing.Point(15, 19)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.ShowUpDown = True
        Me.dtpTime.Size = New System.Drawing.Size(94, 22)
        Me.dtpTime.TabIndex = 4
        '
        'gbDetail
        '
        Me.gbDetail.Controls.Add(Me.btnAdd)
        Me.gbDetail.Controls.Add(Me.cboxEvent)
        Me.gbDetail.Controls.Add(Me.dgvEvents)
        Me.gbDetail.Controls.Add(Me.dtpTime)
        Me.gbDetail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbDetail.Location = New System.Drawing.Point(0, 50)
        Me.gbDetail.Name = "gbDetail"
        Me.gbDetail.Size = New System.Drawing.Size(846, 356)
        Me.gbDetail.TabIndex = 6
        Me.gbDetail.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnAdd.Location = New System.Drawing.Point(557, 18)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(117, 23)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "Add event"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'cboxEvent
        '
        Me.cboxEvent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxEvent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxEvent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cboxEvent.FormattingEnabled = True
        Me.cboxEvent.Location = New System.Drawing.Point(141, 17)
        Me.cboxEvent.Name = "cboxEvent"
        Me.cboxEvent.Size = New System.Drawing.Size(387, 24)
        Me.cboxEvent.Sorted = True
        Me.cboxEvent.TabIndex = 6
        '
        'dgvEvents
        '
        Me.dgvEvents.AllowUserToAddRows = False
        Me.dgvEvents.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEvents.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEvents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEvents.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RedBr, Me.Vreme, Me.Citac, Me.Nastan, Me.Brisi})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEvents.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvEvents.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvEvents.Location = New System.Drawing.Point(3, 51)
        Me.dgvEvents.Name = "dgvEvents"
        ' rows as high as the 12 pt text (Mono draws nothing in a default 22-pixel row)
        Me.dgvEvents.RowTemplate.Height = 28
        Me.dgvEvents.Size = New System.Drawing.Size(840, 302)
        Me.dgvEvents.TabIndex = 5
        '
        'RedBr
        '
        Me.RedBr.HeaderText = "#"
        Me.RedBr.MaxInputLength = 10
        Me.RedBr.Name = "RedBr"
        Me.RedBr.ReadOnly = True
        Me.RedBr.Visible = False
        '
        'Vreme
        '
        Me.Vreme.HeaderText = "Time"
        Me.Vreme.Name = "Vreme"
        Me.Vreme.ReadOnly = True
        Me.Vreme.Width = 200
        '
        'Citac
        '
        Me.Citac.HeaderText = "Reader"
        Me.Citac.Name = "Citac"
        Me.Citac.ReadOnly = True
        Me.Citac.Width = 200
        '
        'Nastan
        '
        Me.Nastan.HeaderText = "Event"
        Me.Nastan.Name = "Nastan"
        Me.Nastan.ReadOnly = True
        Me.Nastan.Width = 200
        '
        'Brisi
        '
        Me.Brisi.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Brisi.HeaderText = " "
        Me.Brisi.Name = "Brisi"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(12, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(263, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 16)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "User"
        '
        'btnGetEvents
        '
        Me.btnGetEvents.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnGetEvents.Location = New System.Drawing.Point(660, 21)
        Me.btnGetEvents.Name = "btnGetEvents"
        Me.btnGetEvents.Size = New System.Drawing.Size(139, 23)
        Me.btnGetEvents.TabIndex = 19
        Me.btnGetEvents.Text = "Get events"
        Me.btnGetEvents.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(811, 12)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmManualPunch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(846, 406)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnGetEvents)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpDen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboxUsers)
        Me.Controls.Add(Me.gbDetail)
        Me.MinimizeBox = False
        Me.Name = "frmManualPunch"
        Me.Text = "Manual punch"
        Me.gbDetail.ResumeLayout(False)
        CType(Me.dgvEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboxUsers As System.Windows.Forms.ComboBox
    Friend WithEvents dtpDen As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbDetail As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgvEvents As System.Windows.Forms.DataGridView
    Friend WithEvents cboxEvent As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnGetEvents As System.Windows.Forms.Button
    Friend WithEvents RedBr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vreme As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Citac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nastan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Brisi As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
