<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFI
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFI))
        Me.dgvTZ = New System.Windows.Forms.DataGridView()
        Me.EnableTZ = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Zone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TZName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Start = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.Label()
        Me.cboxNC = New System.Windows.Forms.ComboBox()
        Me.tabFI = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDelay = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkEnabledByTZ = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkFire = New System.Windows.Forms.CheckBox()
        Me.lblEnable = New System.Windows.Forms.Label()
        Me.chkEnable = New System.Windows.Forms.CheckBox()
        Me.TZ = New System.Windows.Forms.TabPage()
        Me.Auxilaries = New System.Windows.Forms.TabPage()
        Me.groupDoors = New System.Windows.Forms.GroupBox()
        Me.cbDoor2 = New System.Windows.Forms.CheckBox()
        Me.cbDoor1 = New System.Windows.Forms.CheckBox()
        Me.cbDoor3 = New System.Windows.Forms.CheckBox()
        Me.cbDoor4 = New System.Windows.Forms.CheckBox()
        Me.cbDoor5 = New System.Windows.Forms.CheckBox()
        Me.cbDoor6 = New System.Windows.Forms.CheckBox()
        Me.cbDoor7 = New System.Windows.Forms.CheckBox()
        Me.cbDoor8 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.groupFO = New System.Windows.Forms.GroupBox()
        Me.cbFO2 = New System.Windows.Forms.CheckBox()
        Me.cbFO1 = New System.Windows.Forms.CheckBox()
        Me.cbFO3 = New System.Windows.Forms.CheckBox()
        Me.cbFO4 = New System.Windows.Forms.CheckBox()
        Me.cbFO5 = New System.Windows.Forms.CheckBox()
        Me.cbFO6 = New System.Windows.Forms.CheckBox()
        Me.cbFO7 = New System.Windows.Forms.CheckBox()
        Me.cbFO8 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFI.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.TZ.SuspendLayout()
        Me.Auxilaries.SuspendLayout()
        Me.groupDoors.SuspendLayout()
        Me.groupFO.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvTZ
        '
        Me.dgvTZ.AllowUserToAddRows = False
        Me.dgvTZ.AllowUserToDeleteRows = False
        Me.dgvTZ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EnableTZ, Me.Zone, Me.TZName, Me.Start, Me.TEnd})
        Me.dgvTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTZ.Location = New System.Drawing.Point(3, 3)
        Me.dgvTZ.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvTZ.Name = "dgvTZ"
        Me.dgvTZ.RowHeadersVisible = False
        Me.dgvTZ.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvTZ.Size = New System.Drawing.Size(562, 308)
        Me.dgvTZ.TabIndex = 2
        '
        'EnableTZ
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.NullValue = False
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.EnableTZ.DefaultCellStyle = DataGridViewCellStyle1
        Me.EnableTZ.HeaderText = "EnableTZ"
        Me.EnableTZ.Name = "EnableTZ"
        Me.EnableTZ.Width = 74
        '
        'Zone
        '
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.Zone.DefaultCellStyle = DataGridViewCellStyle2
        Me.Zone.HeaderText = "Zone #"
        Me.Zone.MaxInputLength = 2
        Me.Zone.Name = "Zone"
        Me.Zone.ReadOnly = True
        Me.Zone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zone.Width = 60
        '
        'TZName
        '
        Me.TZName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.TZName.DefaultCellStyle = DataGridViewCellStyle3
        Me.TZName.HeaderText = "Time zone"
        Me.TZName.Name = "TZName"
        Me.TZName.ReadOnly = True
        Me.TZName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TZName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Start
        '
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.Format = "t"
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.Start.DefaultCellStyle = DataGridViewCellStyle4
        Me.Start.HeaderText = "Begin"
        Me.Start.MaxInputLength = 5
        Me.Start.Name = "Start"
        Me.Start.ReadOnly = True
        Me.Start.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Start.Width = 50
        '
        'TEnd
        '
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.TEnd.DefaultCellStyle = DataGridViewCellStyle5
        Me.TEnd.HeaderText = "End"
        Me.TEnd.MaxInputLength = 5
        Me.TEnd.Name = "TEnd"
        Me.TEnd.ReadOnly = True
        Me.TEnd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TEnd.Width = 50
        '
        'btnChange
        '
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.FlatAppearance.BorderSize = 0
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(250, 381)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(101, 82)
        Me.btnChange.TabIndex = 1
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChange.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(159, 22)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(317, 22)
        Me.txtName.TabIndex = 0
        '
        'txtType
        '
        Me.txtType.AutoSize = True
        Me.txtType.BackColor = System.Drawing.SystemColors.Control
        Me.txtType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtType.Location = New System.Drawing.Point(12, 65)
        Me.txtType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(40, 16)
        Me.txtType.TabIndex = 64
        Me.txtType.Text = "Type"
        '
        'cboxNC
        '
        Me.cboxNC.FormattingEnabled = True
        Me.cboxNC.Location = New System.Drawing.Point(159, 57)
        Me.cboxNC.Name = "cboxNC"
        Me.cboxNC.Size = New System.Drawing.Size(219, 24)
        Me.cboxNC.TabIndex = 1
        '
        'tabFI
        '
        Me.tabFI.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabFI.Controls.Add(Me.tabBasic)
        Me.tabFI.Controls.Add(Me.TZ)
        Me.tabFI.Controls.Add(Me.Auxilaries)
        Me.tabFI.Location = New System.Drawing.Point(12, 12)
        Me.tabFI.Name = "tabFI"
        Me.tabFI.SelectedIndex = 0
        Me.tabFI.Size = New System.Drawing.Size(576, 352)
        Me.tabFI.TabIndex = 0
        '
        'tabBasic
        '
        Me.tabBasic.BackColor = System.Drawing.Color.Transparent
        Me.tabBasic.Controls.Add(Me.Label5)
        Me.tabBasic.Controls.Add(Me.txtDelay)
        Me.tabBasic.Controls.Add(Me.Label4)
        Me.tabBasic.Controls.Add(Me.chkEnabledByTZ)
        Me.tabBasic.Controls.Add(Me.Label3)
        Me.tabBasic.Controls.Add(Me.chkFire)
        Me.tabBasic.Controls.Add(Me.lblEnable)
        Me.tabBasic.Controls.Add(Me.chkEnable)
        Me.tabBasic.Controls.Add(Me.cboxNC)
        Me.tabBasic.Controls.Add(Me.Label1)
        Me.tabBasic.Controls.Add(Me.txtName)
        Me.tabBasic.Controls.Add(Me.txtType)
        Me.tabBasic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabBasic.Location = New System.Drawing.Point(4, 34)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(568, 314)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        Me.tabBasic.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(411, 175)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 16)
        Me.Label5.TabIndex = 73
        Me.Label5.Text = "0-255 sec"
        '
        'txtDelay
        '
        Me.txtDelay.Location = New System.Drawing.Point(346, 169)
        Me.txtDelay.MaxLength = 3
        Me.txtDelay.Name = "txtDelay"
        Me.txtDelay.Size = New System.Drawing.Size(48, 22)
        Me.txtDelay.TabIndex = 72
        Me.txtDelay.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(12, 175)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(215, 16)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Required pulse duration to activate"
        '
        'chkEnabledByTZ
        '
        Me.chkEnabledByTZ.AutoSize = True
        Me.chkEnabledByTZ.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnabledByTZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnabledByTZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnabledByTZ.Location = New System.Drawing.Point(193, 99)
        Me.chkEnabledByTZ.Name = "chkEnabledByTZ"
        Me.chkEnabledByTZ.Size = New System.Drawing.Size(169, 20)
        Me.chkEnabledByTZ.TabIndex = 70
        Me.chkEnabledByTZ.Text = "Enabled by Time zones"
        Me.chkEnabledByTZ.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(12, 134)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Fire alarm"
        '
        'chkFire
        '
        Me.chkFire.AutoSize = True
        Me.chkFire.BackColor = System.Drawing.SystemColors.Control
        Me.chkFire.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFire.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFire.Location = New System.Drawing.Point(159, 136)
        Me.chkFire.Name = "chkFire"
        Me.chkFire.Size = New System.Drawing.Size(15, 14)
        Me.chkFire.TabIndex = 3
        Me.chkFire.UseVisualStyleBackColor = False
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
        Me.lblEnable.TabIndex = 67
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
        Me.chkEnable.UseVisualStyleBackColor = False
        '
        'TZ
        '
        Me.TZ.BackColor = System.Drawing.Color.Transparent
        Me.TZ.Controls.Add(Me.dgvTZ)
        Me.TZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TZ.Location = New System.Drawing.Point(4, 34)
        Me.TZ.Name = "TZ"
        Me.TZ.Padding = New System.Windows.Forms.Padding(3)
        Me.TZ.Size = New System.Drawing.Size(568, 314)
        Me.TZ.TabIndex = 1
        Me.TZ.Text = "Enabled at Time zones"
        Me.TZ.UseVisualStyleBackColor = True
        '
        'Auxilaries
        '
        Me.Auxilaries.BackColor = System.Drawing.Color.Transparent
        Me.Auxilaries.Controls.Add(Me.groupDoors)
        Me.Auxilaries.Controls.Add(Me.Label2)
        Me.Auxilaries.Controls.Add(Me.groupFO)
        Me.Auxilaries.Controls.Add(Me.Label8)
        Me.Auxilaries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Auxilaries.Location = New System.Drawing.Point(4, 34)
        Me.Auxilaries.Name = "Auxilaries"
        Me.Auxilaries.Size = New System.Drawing.Size(568, 314)
        Me.Auxilaries.TabIndex = 2
        Me.Auxilaries.Text = "Auxillaries"
        Me.Auxilaries.UseVisualStyleBackColor = True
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
        Me.groupDoors.Location = New System.Drawing.Point(22, 178)
        Me.groupDoors.Name = "groupDoors"
        Me.groupDoors.Size = New System.Drawing.Size(313, 50)
        Me.groupDoors.TabIndex = 1
        Me.groupDoors.TabStop = False
        Me.groupDoors.Text = "Doors"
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(19, 150)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Open doors"
        '
        'groupFO
        '
        Me.groupFO.BackColor = System.Drawing.SystemColors.Control
        Me.groupFO.Controls.Add(Me.cbFO2)
        Me.groupFO.Controls.Add(Me.cbFO1)
        Me.groupFO.Controls.Add(Me.cbFO3)
        Me.groupFO.Controls.Add(Me.cbFO4)
        Me.groupFO.Controls.Add(Me.cbFO5)
        Me.groupFO.Controls.Add(Me.cbFO6)
        Me.groupFO.Controls.Add(Me.cbFO7)
        Me.groupFO.Controls.Add(Me.cbFO8)
        Me.groupFO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupFO.Location = New System.Drawing.Point(22, 71)
        Me.groupFO.Name = "groupFO"
        Me.groupFO.Size = New System.Drawing.Size(313, 50)
        Me.groupFO.TabIndex = 0
        Me.groupFO.TabStop = False
        Me.groupFO.Text = "Outputs"
        '
        'cbFO2
        '
        Me.cbFO2.AutoSize = True
        Me.cbFO2.Location = New System.Drawing.Point(44, 21)
        Me.cbFO2.Name = "cbFO2"
        Me.cbFO2.Size = New System.Drawing.Size(34, 20)
        Me.cbFO2.TabIndex = 1
        Me.cbFO2.Text = "2"
        Me.cbFO2.UseVisualStyleBackColor = True
        '
        'cbFO1
        '
        Me.cbFO1.AutoSize = True
        Me.cbFO1.Location = New System.Drawing.Point(8, 21)
        Me.cbFO1.Name = "cbFO1"
        Me.cbFO1.Size = New System.Drawing.Size(34, 20)
        Me.cbFO1.TabIndex = 0
        Me.cbFO1.Text = "1"
        Me.cbFO1.UseVisualStyleBackColor = True
        '
        'cbFO3
        '
        Me.cbFO3.AutoSize = True
        Me.cbFO3.Location = New System.Drawing.Point(80, 21)
        Me.cbFO3.Name = "cbFO3"
        Me.cbFO3.Size = New System.Drawing.Size(34, 20)
        Me.cbFO3.TabIndex = 2
        Me.cbFO3.Text = "3"
        Me.cbFO3.UseVisualStyleBackColor = True
        '
        'cbFO4
        '
        Me.cbFO4.AutoSize = True
        Me.cbFO4.Location = New System.Drawing.Point(116, 21)
        Me.cbFO4.Name = "cbFO4"
        Me.cbFO4.Size = New System.Drawing.Size(34, 20)
        Me.cbFO4.TabIndex = 3
        Me.cbFO4.Text = "4"
        Me.cbFO4.UseVisualStyleBackColor = True
        '
        'cbFO5
        '
        Me.cbFO5.AutoSize = True
        Me.cbFO5.Location = New System.Drawing.Point(152, 21)
        Me.cbFO5.Name = "cbFO5"
        Me.cbFO5.Size = New System.Drawing.Size(34, 20)
        Me.cbFO5.TabIndex = 4
        Me.cbFO5.Text = "5"
        Me.cbFO5.UseVisualStyleBackColor = True
        '
        'cbFO6
        '
        Me.cbFO6.AutoSize = True
        Me.cbFO6.Location = New System.Drawing.Point(188, 21)
        Me.cbFO6.Name = "cbFO6"
        Me.cbFO6.Size = New System.Drawing.Size(34, 20)
        Me.cbFO6.TabIndex = 5
        Me.cbFO6.Text = "6"
        Me.cbFO6.UseVisualStyleBackColor = True
        '
        'cbFO7
        '
        Me.cbFO7.AutoSize = True
        Me.cbFO7.Location = New System.Drawing.Point(224, 21)
        Me.cbFO7.Name = "cbFO7"
        Me.cbFO7.Size = New System.Drawing.Size(34, 20)
        Me.cbFO7.TabIndex = 6
        Me.cbFO7.Text = "7"
        Me.cbFO7.UseVisualStyleBackColor = True
        '
        'cbFO8
        '
        Me.cbFO8.AutoSize = True
        Me.cbFO8.Location = New System.Drawing.Point(260, 21)
        Me.cbFO8.Name = "cbFO8"
        Me.cbFO8.Size = New System.Drawing.Size(34, 20)
        Me.cbFO8.TabIndex = 7
        Me.cbFO8.Text = "8"
        Me.cbFO8.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(19, 42)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Activate output"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(16, 431)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 157
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmFI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(600, 475)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.tabFI)
        Me.Controls.Add(Me.btnChange)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dgvTZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFI.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.tabBasic.PerformLayout()
        Me.TZ.ResumeLayout(False)
        Me.Auxilaries.ResumeLayout(False)
        Me.Auxilaries.PerformLayout()
        Me.groupDoors.ResumeLayout(False)
        Me.groupDoors.PerformLayout()
        Me.groupFO.ResumeLayout(False)
        Me.groupFO.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvTZ As Windows.Forms.DataGridView

    Friend WithEvents btnChange As Windows.Forms.Button

    Friend WithEvents Label1 As Windows.Forms.Label

    Friend WithEvents txtName As Windows.Forms.TextBox

    Friend WithEvents txtType As Windows.Forms.Label

    Friend WithEvents cboxNC As Windows.Forms.ComboBox

    Friend WithEvents tabFI As Windows.Forms.TabControl
    Friend WithEvents tabBasic As Windows.Forms.TabPage
    Friend WithEvents TZ As Windows.Forms.TabPage
    Friend WithEvents Auxilaries As Windows.Forms.TabPage
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents groupFO As Windows.Forms.GroupBox
    Friend WithEvents cbFO2 As Windows.Forms.CheckBox
    Friend WithEvents cbFO1 As Windows.Forms.CheckBox
    Friend WithEvents cbFO3 As Windows.Forms.CheckBox
    Friend WithEvents cbFO4 As Windows.Forms.CheckBox
    Friend WithEvents cbFO5 As Windows.Forms.CheckBox
    Friend WithEvents cbFO6 As Windows.Forms.CheckBox
    Friend WithEvents cbFO7 As Windows.Forms.CheckBox
    Friend WithEvents cbFO8 As Windows.Forms.CheckBox
    Friend WithEvents lblEnable As Windows.Forms.Label
    Friend WithEvents chkEnable As Windows.Forms.CheckBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents chkFire As Windows.Forms.CheckBox
    Friend WithEvents groupDoors As Windows.Forms.GroupBox
    Friend WithEvents cbDoor2 As Windows.Forms.CheckBox
    Friend WithEvents cbDoor1 As Windows.Forms.CheckBox
    Friend WithEvents cbDoor3 As Windows.Forms.CheckBox
    Friend WithEvents cbDoor4 As Windows.Forms.CheckBox
    Friend WithEvents cbDoor5 As Windows.Forms.CheckBox
    Friend WithEvents cbDoor6 As Windows.Forms.CheckBox
    Friend WithEvents cbDoor7 As Windows.Forms.CheckBox
    Friend WithEvents cbDoor8 As Windows.Forms.CheckBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents chkEnabledByTZ As Windows.Forms.CheckBox
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents txtDelay As Windows.Forms.TextBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents btnHelp As Windows.Forms.Button
    Friend WithEvents EnableTZ As Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Zone As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TZName As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Start As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TEnd As Windows.Forms.DataGridViewTextBoxColumn
End Class
