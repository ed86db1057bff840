<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFO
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFO))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtONTime = New System.Windows.Forms.TextBox()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.tabFI = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.lblEnable = New System.Windows.Forms.Label()
        Me.chkEnable = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.TZ = New System.Windows.Forms.TabPage()
        Me.dgvTZ = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Auxilaries = New System.Windows.Forms.TabPage()
        Me.groupDoorRelays = New System.Windows.Forms.GroupBox()
        Me.cbDR2 = New System.Windows.Forms.CheckBox()
        Me.cbDR1 = New System.Windows.Forms.CheckBox()
        Me.cbDR3 = New System.Windows.Forms.CheckBox()
        Me.cbDR4 = New System.Windows.Forms.CheckBox()
        Me.cbDR5 = New System.Windows.Forms.CheckBox()
        Me.cbDR6 = New System.Windows.Forms.CheckBox()
        Me.cbDR7 = New System.Windows.Forms.CheckBox()
        Me.cbDR8 = New System.Windows.Forms.CheckBox()
        Me.groupDoors = New System.Windows.Forms.GroupBox()
        Me.cbDoor2 = New System.Windows.Forms.CheckBox()
        Me.cbDoor1 = New System.Windows.Forms.CheckBox()
        Me.cbDoor3 = New System.Windows.Forms.CheckBox()
        Me.cbDoor4 = New System.Windows.Forms.CheckBox()
        Me.cbDoor5 = New System.Windows.Forms.CheckBox()
        Me.cbDoor6 = New System.Windows.Forms.CheckBox()
        Me.cbDoor7 = New System.Windows.Forms.CheckBox()
        Me.cbDoor8 = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.tabFI.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.TZ.SuspendLayout()
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Auxilaries.SuspendLayout()
        Me.groupDoorRelays.SuspendLayout()
        Me.groupDoors.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(218, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ON time (0=toggle, 1-255 sec pulse)"
        '
        'txtONTime
        '
        Me.txtONTime.Location = New System.Drawing.Point(327, 59)
        Me.txtONTime.MaxLength = 3
        Me.txtONTime.Name = "txtONTime"
        Me.txtONTime.Size = New System.Drawing.Size(54, 22)
        Me.txtONTime.TabIndex = 1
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
        Me.btnChange.Location = New System.Drawing.Point(254, 356)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(97, 78)
        Me.btnChange.TabIndex = 1
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'tabFI
        '
        Me.tabFI.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabFI.Controls.Add(Me.tabBasic)
        Me.tabFI.Controls.Add(Me.TZ)
        Me.tabFI.Controls.Add(Me.Auxilaries)
        Me.tabFI.Location = New System.Drawing.Point(13, 15)
        Me.tabFI.Name = "tabFI"
        Me.tabFI.SelectedIndex = 0
        Me.tabFI.Size = New System.Drawing.Size(580, 335)
        Me.tabFI.TabIndex = 0
        '
        'tabBasic
        '
        Me.tabBasic.BackColor = System.Drawing.Color.Transparent
        Me.tabBasic.Controls.Add(Me.lblEnable)
        Me.tabBasic.Controls.Add(Me.chkEnable)
        Me.tabBasic.Controls.Add(Me.Label2)
        Me.tabBasic.Controls.Add(Me.txtName)
        Me.tabBasic.Controls.Add(Me.txtONTime)
        Me.tabBasic.Controls.Add(Me.Label1)
        Me.tabBasic.Location = New System.Drawing.Point(4, 34)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(572, 297)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        Me.tabBasic.UseVisualStyleBackColor = True
        '
        'lblEnable
        '
        Me.lblEnable.AutoSize = True
        Me.lblEnable.BackColor = System.Drawing.SystemColors.Control
        Me.lblEnable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEnable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEnable.Location = New System.Drawing.Point(12, 100)
        Me.lblEnable.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnable.Name = "lblEnable"
        Me.lblEnable.Size = New System.Drawing.Size(51, 16)
        Me.lblEnable.TabIndex = 2
        Me.lblEnable.Text = "Enable"
        '
        'chkEnable
        '
        Me.chkEnable.AutoSize = True
        Me.chkEnable.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnable.Location = New System.Drawing.Point(159, 102)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Size = New System.Drawing.Size(15, 14)
        Me.chkEnable.TabIndex = 2
        Me.chkEnable.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 28)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 16)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(159, 22)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(299, 22)
        Me.txtName.TabIndex = 0
        '
        'TZ
        '
        Me.TZ.BackColor = System.Drawing.Color.Transparent
        Me.TZ.Controls.Add(Me.dgvTZ)
        Me.TZ.Location = New System.Drawing.Point(4, 34)
        Me.TZ.Name = "TZ"
        Me.TZ.Padding = New System.Windows.Forms.Padding(3)
        Me.TZ.Size = New System.Drawing.Size(572, 297)
        Me.TZ.TabIndex = 1
        Me.TZ.Text = "Activated at Time zones"
        Me.TZ.UseVisualStyleBackColor = True
        '
        'dgvTZ
        '
        Me.dgvTZ.AllowUserToAddRows = False
        Me.dgvTZ.AllowUserToDeleteRows = False
        Me.dgvTZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.dgvTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTZ.Location = New System.Drawing.Point(3, 3)
        Me.dgvTZ.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvTZ.Name = "dgvTZ"
        Me.dgvTZ.RowHeadersVisible = False
        Me.dgvTZ.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvTZ.Size = New System.Drawing.Size(566, 291)
        Me.dgvTZ.TabIndex = 2
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.NullValue = False
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewCheckBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewCheckBoxColumn1.HeaderText = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 210
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.HeaderText = "Zone #"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn2.HeaderText = "Time zone"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.Format = "t"
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn3.HeaderText = "Begin"
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 5
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 50
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn4.HeaderText = "End"
        Me.DataGridViewTextBoxColumn4.MaxInputLength = 5
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 50
        '
        'Auxilaries
        '
        Me.Auxilaries.BackColor = System.Drawing.Color.Transparent
        Me.Auxilaries.Controls.Add(Me.groupDoorRelays)
        Me.Auxilaries.Controls.Add(Me.groupDoors)
        Me.Auxilaries.Location = New System.Drawing.Point(4, 34)
        Me.Auxilaries.Name = "Auxilaries"
        Me.Auxilaries.Size = New System.Drawing.Size(572, 297)
        Me.Auxilaries.TabIndex = 2
        Me.Auxilaries.Text = "Auxillaries"
        Me.Auxilaries.UseVisualStyleBackColor = True
        '
        'groupDoorRelays
        '
        Me.groupDoorRelays.BackColor = System.Drawing.SystemColors.Control
        Me.groupDoorRelays.Controls.Add(Me.cbDR2)
        Me.groupDoorRelays.Controls.Add(Me.cbDR1)
        Me.groupDoorRelays.Controls.Add(Me.cbDR3)
        Me.groupDoorRelays.Controls.Add(Me.cbDR4)
        Me.groupDoorRelays.Controls.Add(Me.cbDR5)
        Me.groupDoorRelays.Controls.Add(Me.cbDR6)
        Me.groupDoorRelays.Controls.Add(Me.cbDR7)
        Me.groupDoorRelays.Controls.Add(Me.cbDR8)
        Me.groupDoorRelays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupDoorRelays.Location = New System.Drawing.Point(22, 106)
        Me.groupDoorRelays.Name = "groupDoorRelays"
        Me.groupDoorRelays.Size = New System.Drawing.Size(313, 50)
        Me.groupDoorRelays.TabIndex = 2
        Me.groupDoorRelays.TabStop = False
        Me.groupDoorRelays.Text = "Follow Door relays"
        '
        'cbDR2
        '
        Me.cbDR2.AutoSize = True
        Me.cbDR2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbDR2.Location = New System.Drawing.Point(44, 21)
        Me.cbDR2.Name = "cbDR2"
        Me.cbDR2.Size = New System.Drawing.Size(34, 20)
        Me.cbDR2.TabIndex = 1
        Me.cbDR2.Text = "2"
        Me.cbDR2.UseVisualStyleBackColor = True
        '
        'cbDR1
        '
        Me.cbDR1.AutoSize = True
        Me.cbDR1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbDR1.Location = New System.Drawing.Point(8, 21)
        Me.cbDR1.Name = "cbDR1"
        Me.cbDR1.Size = New System.Drawing.Size(34, 20)
        Me.cbDR1.TabIndex = 0
        Me.cbDR1.Text = "1"
        Me.cbDR1.UseVisualStyleBackColor = True
        '
        'cbDR3
        '
        Me.cbDR3.AutoSize = True
        Me.cbDR3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbDR3.Location = New System.Drawing.Point(80, 21)
        Me.cbDR3.Name = "cbDR3"
        Me.cbDR3.Size = New System.Drawing.Size(34, 20)
        Me.cbDR3.TabIndex = 2
        Me.cbDR3.Text = "3"
        Me.cbDR3.UseVisualStyleBackColor = True
        '
        'cbDR4
        '
        Me.cbDR4.AutoSize = True
        Me.cbDR4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbDR4.Location = New System.Drawing.Point(116, 21)
        Me.cbDR4.Name = "cbDR4"
        Me.cbDR4.Size = New System.Drawing.Size(34, 20)
        Me.cbDR4.TabIndex = 3
        Me.cbDR4.Text = "4"
        Me.cbDR4.UseVisualStyleBackColor = True
        '
        'cbDR5
        '
        Me.cbDR5.AutoSize = True
        Me.cbDR5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbDR5.Location = New System.Drawing.Point(152, 21)
        Me.cbDR5.Name = "cbDR5"
        Me.cbDR5.Size = New System.Drawing.Size(34, 20)
        Me.cbDR5.TabIndex = 4
        Me.cbDR5.Text = "5"
        Me.cbDR5.UseVisualStyleBackColor = True
        '
        'cbDR6
        '
        Me.cbDR6.AutoSize = True
        Me.cbDR6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbDR6.Location = New System.Drawing.Point(188, 21)
        Me.cbDR6.Name = "cbDR6"
        Me.cbDR6.Size = New System.Drawing.Size(34, 20)
        Me.cbDR6.TabIndex = 5
        Me.cbDR6.Text = "6"
        Me.cbDR6.UseVisualStyleBackColor = True
        '
        'cbDR7
        '
        Me.cbDR7.AutoSize = True
        Me.cbDR7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbDR7.Location = New System.Drawing.Point(224, 21)
        Me.cbDR7.Name = "cbDR7"
        Me.cbDR7.Size = New System.Drawing.Size(34, 20)
        Me.cbDR7.TabIndex = 6
        Me.cbDR7.Text = "7"
        Me.cbDR7.UseVisualStyleBackColor = True
        '
        'cbDR8
        '
        Me.cbDR8.AutoSize = True
        Me.cbDR8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbDR8.Location = New System.Drawing.Point(260, 21)
        Me.cbDR8.Name = "cbDR8"
        Me.cbDR8.Size = New System.Drawing.Size(34, 20)
        Me.cbDR8.TabIndex = 7
        Me.cbDR8.Text = "8"
        Me.cbDR8.UseVisualStyleBackColor = True
        '
        'groupDoors
        '
        Me.groupDoors.BackColor = System.Drawing.SystemColors.Control
        Me.groupDoors.Controls.Add(Me.cbDoor2)
        Me.groupDoors.Controls.Add(Me.cbDoor1)
        Me.groupDoors.Controls.Add(Me.cbDoor3)
        Me.groupDoors.Controls.Add(Me.cbDoor4)
        Me.groupDoors.Controls.Add(Me.cbDoor5)
        Me.groupDoors.Controls.Add(Me.cbDoor6)
        Me.groupDoors.Controls.Add(Me.cbDoor7)
        Me.groupDoors.Controls.Add(Me.cbDoor8)
        Me.groupDoors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupDoors.Location = New System.Drawing.Point(22, 30)
        Me.groupDoors.Name = "groupDoors"
        Me.groupDoors.Size = New System.Drawing.Size(313, 50)
        Me.groupDoors.TabIndex = 1
        Me.groupDoors.TabStop = False
        Me.groupDoors.Text = "Follow Door sensors"
        '
        'cbDoor2
        '
        Me.cbDoor2.AutoSize = True
        Me.cbDoor2.Location = New System.Drawing.Point(44, 21)
        Me.cbDoor2.Name = "cbDoor2"
        Me.cbDoor2.Size = New System.Drawing.Size(34, 20)
        Me.cbDoor2.TabIndex = 1
        Me.cbDoor2.Text = "2"
        Me.cbDoor2.UseVisualStyleBackColor = True
        '
        'cbDoor1
        '
        Me.cbDoor1.AutoSize = True
        Me.cbDoor1.Location = New System.Drawing.Point(8, 21)
        Me.cbDoor1.Name = "cbDoor1"
        Me.cbDoor1.Size = New System.Drawing.Size(34, 20)
        Me.cbDoor1.TabIndex = 0
        Me.cbDoor1.Text = "1"
        Me.cbDoor1.UseVisualStyleBackColor = True
        '
        'cbDoor3
        '
        Me.cbDoor3.AutoSize = True
        Me.cbDoor3.Location = New System.Drawing.Point(80, 21)
        Me.cbDoor3.Name = "cbDoor3"
        Me.cbDoor3.Size = New System.Drawing.Size(34, 20)
        Me.cbDoor3.TabIndex = 2
        Me.cbDoor3.Text = "3"
        Me.cbDoor3.UseVisualStyleBackColor = True
        '
        'cbDoor4
        '
        Me.cbDoor4.AutoSize = True
        Me.cbDoor4.Location = New System.Drawing.Point(116, 21)
        Me.cbDoor4.Name = "cbDoor4"
        Me.cbDoor4.Size = New System.Drawing.Size(34, 20)
        Me.cbDoor4.TabIndex = 3
        Me.cbDoor4.Text = "4"
        Me.cbDoor4.UseVisualStyleBackColor = True
        '
        'cbDoor5
        '
        Me.cbDoor5.AutoSize = True
        Me.cbDoor5.Location = New System.Drawing.Point(152, 21)
        Me.cbDoor5.Name = "cbDoor5"
        Me.cbDoor5.Size = New System.Drawing.Size(34, 20)
        Me.cbDoor5.TabIndex = 4
        Me.cbDoor5.Text = "5"
        Me.cbDoor5.UseVisualStyleBackColor = True
        '
        'cbDoor6
        '
        Me.cbDoor6.AutoSize = True
        Me.cbDoor6.Location = New System.Drawing.Point(188, 21)
        Me.cbDoor6.Name = "cbDoor6"
        Me.cbDoor6.Size = New System.Drawing.Size(34, 20)
        Me.cbDoor6.TabIndex = 5
        Me.cbDoor6.Text = "6"
        Me.cbDoor6.UseVisualStyleBackColor = True
        '
        'cbDoor7
        '
        Me.cbDoor7.AutoSize = True
        Me.cbDoor7.Location = New System.Drawing.Point(224, 21)
        Me.cbDoor7.Name = "cbDoor7"
        Me.cbDoor7.Size = New System.Drawing.Size(34, 20)
        Me.cbDoor7.TabIndex = 6
        Me.cbDoor7.Text = "7"
        Me.cbDoor7.UseVisualStyleBackColor = True
        '
        'cbDoor8
        '
        Me.cbDoor8.AutoSize = True
        Me.cbDoor8.Location = New System.Drawing.Point(260, 21)
        Me.cbDoor8.Name = "cbDoor8"
        Me.cbDoor8.Size = New System.Drawing.Size(34, 20)
        Me.cbDoor8.TabIndex = 7
        Me.cbDoor8.Text = "8"
        Me.cbDoor8.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(13, 402)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmFO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(605, 444)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.tabFI)
        Me.Controls.Add(Me.btnChange)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tabFI.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.tabBasic.PerformLayout()
        Me.TZ.ResumeLayout(False)
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Auxilaries.ResumeLayout(False)
        Me.groupDoorRelays.ResumeLayout(False)
        Me.groupDoorRelays.PerformLayout()
        Me.groupDoors.ResumeLayout(False)
        Me.groupDoors.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtONTime As System.Windows.Forms.TextBox
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents tabFI As System.Windows.Forms.TabControl
    Friend WithEvents tabBasic As TabPage
    Friend WithEvents lblEnable As Label
    Friend WithEvents chkEnable As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents TZ As TabPage
    Friend WithEvents dgvTZ As DataGridView
    Friend WithEvents Auxilaries As TabPage
    Friend WithEvents groupDoors As GroupBox
    Friend WithEvents cbDoor2 As CheckBox
    Friend WithEvents cbDoor1 As CheckBox
    Friend WithEvents cbDoor3 As CheckBox
    Friend WithEvents cbDoor4 As CheckBox
    Friend WithEvents cbDoor5 As CheckBox
    Friend WithEvents cbDoor6 As CheckBox
    Friend WithEvents cbDoor7 As CheckBox
    Friend WithEvents cbDoor8 As CheckBox
    Friend WithEvents groupDoorRelays As GroupBox
    Friend WithEvents cbDR2 As CheckBox
    Friend WithEvents cbDR1 As CheckBox
    Friend WithEvents cbDR3 As CheckBox
    Friend WithEvents cbDR4 As CheckBox
    Friend WithEvents cbDR5 As CheckBox
    Friend WithEvents cbDR6 As CheckBox
    Friend WithEvents cbDR7 As CheckBox
    Friend WithEvents cbDR8 As CheckBox
    Friend WithEvents btnHelp As Button
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
End Class
