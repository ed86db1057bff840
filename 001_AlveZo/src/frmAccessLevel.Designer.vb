<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccessLevel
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
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccessLevel))
        Me.btnChange = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvNoTZ = New System.Windows.Forms.DataGridView()
        Me.colControllerNoTZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDoorNoTZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReaderNoTZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCheckReaderNoTZ = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabReaders = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvYesTZ = New System.Windows.Forms.DataGridView()
        Me.colControlerTZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDoorTZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReaderTZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblReadersWithoutTZ = New System.Windows.Forms.Label()
        Me.lblReadersWithTZ = New System.Windows.Forms.Label()
        Me.tabFloors = New System.Windows.Forms.TabPage()
        Me.tlpFloors = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvFloors = New System.Windows.Forms.DataGridView()
        Me.colController = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReader = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFloor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colControlerRedBr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIOBoard = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOutputValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCheckAllFloors = New System.Windows.Forms.Button()
        Me.btnUncheckAllFloors = New System.Windows.Forms.Button()
        CType(Me.dgvNoTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabReaders.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgvYesTZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFloors.SuspendLayout()
        Me.tlpFloors.SuspendLayout()
        CType(Me.dgvFloors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChange.AutoSize = True
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChange.Location = New System.Drawing.Point(567, 509)
        Me.btnChange.Margin = New System.Windows.Forms.Padding(0)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(197, 32)
        Me.btnChange.TabIndex = 2
        Me.btnChange.Text = "Save && Exit"
        Me.btnChange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnChange.UseVisualStyleBackColor = False
        '
        'txtName
        '
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.Location = New System.Drawing.Point(134, 4)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(626, 22)
        Me.txtName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(4, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 30)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Access level name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvNoTZ
        '
        Me.dgvNoTZ.AllowUserToAddRows = False
        Me.dgvNoTZ.AllowUserToDeleteRows = False
        Me.dgvNoTZ.AllowUserToResizeRows = False
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvNoTZ.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvNoTZ.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvNoTZ.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvNoTZ.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNoTZ.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvNoTZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvNoTZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colControllerNoTZ, Me.colDoorNoTZ, Me.colReaderNoTZ, Me.colCheckReaderNoTZ})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvNoTZ.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvNoTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvNoTZ.Location = New System.Drawing.Point(3, 29)
        Me.dgvNoTZ.MultiSelect = False
        Me.dgvNoTZ.Name = "dgvNoTZ"
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNoTZ.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvNoTZ.RowHeadersVisible = False
        Me.dgvNoTZ.RowHeadersWidth = 22
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNoTZ.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvNoTZ.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvNoTZ.ShowCellToolTips = False
        Me.dgvNoTZ.Size = New System.Drawing.Size(738, 109)
        Me.dgvNoTZ.TabIndex = 1
        '
        'colControllerNoTZ
        '
        Me.colControllerNoTZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        Me.colControllerNoTZ.DefaultCellStyle = DataGridViewCellStyle13
        Me.colControllerNoTZ.FillWeight = 278.1022!
        Me.colControllerNoTZ.HeaderText = "colControllerNoTZ"
        Me.colControllerNoTZ.MaxInputLength = 30
        Me.colControllerNoTZ.Name = "colControllerNoTZ"
        Me.colControllerNoTZ.ReadOnly = True
        Me.colControllerNoTZ.Width = 150
        '
        'colDoorNoTZ
        '
        Me.colDoorNoTZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Black
        Me.colDoorNoTZ.DefaultCellStyle = DataGridViewCellStyle15
        Me.colDoorNoTZ.FillWeight = 10.9489!
        Me.colDoorNoTZ.HeaderText = "colDoorNoTZ"
        Me.colDoorNoTZ.MaxInputLength = 20
        Me.colDoorNoTZ.Name = "colDoorNoTZ"
        Me.colDoorNoTZ.ReadOnly = True
        Me.colDoorNoTZ.Width = 150
        '
        'colReaderNoTZ
        '
        Me.colReaderNoTZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        Me.colReaderNoTZ.DefaultCellStyle = DataGridViewCellStyle17
        Me.colReaderNoTZ.FillWeight = 10.9489!
        Me.colReaderNoTZ.HeaderText = "colReaderNoTZ"
        Me.colReaderNoTZ.MaxInputLength = 20
        Me.colReaderNoTZ.Name = "colReaderNoTZ"
        Me.colReaderNoTZ.ReadOnly = True
        Me.colReaderNoTZ.Width = 150
        '
        'colCheckReaderNoTZ
        '
        Me.colCheckReaderNoTZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colCheckReaderNoTZ.HeaderText = "24 / 7"
        Me.colCheckReaderNoTZ.Name = "colCheckReaderNoTZ"
        Me.colCheckReaderNoTZ.Width = 60
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(0, 509)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 156
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnChange, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(764, 541)
        Me.TableLayoutPanel1.TabIndex = 157
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 2)
        Me.TabControl1.Controls.Add(Me.tabReaders)
        Me.TabControl1.Controls.Add(Me.tabFloors)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 33)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(758, 473)
        Me.TabControl1.TabIndex = 157
        '
        'tabReaders
        '
        Me.tabReaders.Controls.Add(Me.TableLayoutPanel3)
        Me.tabReaders.Location = New System.Drawing.Point(4, 25)
        Me.tabReaders.Name = "tabReaders"
        Me.tabReaders.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReaders.Size = New System.Drawing.Size(750, 444)
        Me.tabReaders.TabIndex = 0
        Me.tabReaders.Text = "tabReaders"
        Me.tabReaders.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.dgvYesTZ, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.dgvNoTZ, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblReadersWithoutTZ, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblReadersWithTZ, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(744, 438)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'dgvYesTZ
        '
        Me.dgvYesTZ.AllowUserToAddRows = False
        Me.dgvYesTZ.AllowUserToDeleteRows = False
        Me.dgvYesTZ.AllowUserToResizeRows = False
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvYesTZ.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        Me.dgvYesTZ.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvYesTZ.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvYesTZ.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvYesTZ.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvYesTZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvYesTZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colControlerTZ, Me.colDoorTZ, Me.colReaderTZ})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvYesTZ.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvYesTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvYesTZ.Location = New System.Drawing.Point(3, 170)
        Me.dgvYesTZ.MultiSelect = False
        Me.dgvYesTZ.Name = "dgvYesTZ"
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvYesTZ.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvYesTZ.RowHeadersVisible = False
        Me.dgvYesTZ.RowHeadersWidth = 22
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvYesTZ.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvYesTZ.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvYesTZ.ShowCellToolTips = False
        Me.dgvYesTZ.Size = New System.Drawing.Size(738, 265)
        Me.dgvYesTZ.TabIndex = 2
        '
        'colControlerTZ
        '
        Me.colControlerTZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.colControlerTZ.DefaultCellStyle = DataGridViewCellStyle12
        Me.colControlerTZ.Frozen = True
        Me.colControlerTZ.HeaderText = "colControlerTZ"
        Me.colControlerTZ.MaxInputLength = 30
        Me.colControlerTZ.Name = "colControlerTZ"
        Me.colControlerTZ.ReadOnly = True
        Me.colControlerTZ.Width = 150
        '
        'colDoorTZ
        '
        Me.colDoorTZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        Me.colDoorTZ.DefaultCellStyle = DataGridViewCellStyle14
        Me.colDoorTZ.Frozen = True
        Me.colDoorTZ.HeaderText = "colDoorTZ"
        Me.colDoorTZ.MaxInputLength = 20
        Me.colDoorTZ.Name = "colDoorTZ"
        Me.colDoorTZ.ReadOnly = True
        Me.colDoorTZ.Width = 150
        '
        'colReaderTZ
        '
        Me.colReaderTZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        Me.colReaderTZ.DefaultCellStyle = DataGridViewCellStyle16
        Me.colReaderTZ.Frozen = True
        Me.colReaderTZ.HeaderText = "colReaderTZ"
        Me.colReaderTZ.MaxInputLength = 20
        Me.colReaderTZ.Name = "colReaderTZ"
        Me.colReaderTZ.ReadOnly = True
        Me.colReaderTZ.Width = 150
        '
        'lblReadersWithoutTZ
        '
        Me.lblReadersWithoutTZ.AutoSize = True
        Me.lblReadersWithoutTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReadersWithoutTZ.Location = New System.Drawing.Point(3, 10)
        Me.lblReadersWithoutTZ.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblReadersWithoutTZ.Name = "lblReadersWithoutTZ"
        Me.lblReadersWithoutTZ.Size = New System.Drawing.Size(738, 16)
        Me.lblReadersWithoutTZ.TabIndex = 3
        Me.lblReadersWithoutTZ.Text = "lblReadersWithoutTZ"
        Me.lblReadersWithoutTZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReadersWithTZ
        '
        Me.lblReadersWithTZ.AutoSize = True
        Me.lblReadersWithTZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReadersWithTZ.Location = New System.Drawing.Point(3, 151)
        Me.lblReadersWithTZ.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblReadersWithTZ.Name = "lblReadersWithTZ"
        Me.lblReadersWithTZ.Size = New System.Drawing.Size(738, 16)
        Me.lblReadersWithTZ.TabIndex = 4
        Me.lblReadersWithTZ.Text = "lblReadersWithTZ"
        Me.lblReadersWithTZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabFloors
        '
        Me.tabFloors.Controls.Add(Me.tlpFloors)
        Me.tabFloors.Location = New System.Drawing.Point(4, 25)
        Me.tabFloors.Name = "tabFloors"
        Me.tabFloors.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFloors.Size = New System.Drawing.Size(750, 444)
        Me.tabFloors.TabIndex = 1
        Me.tabFloors.Text = "tabFloors"
        Me.tabFloors.UseVisualStyleBackColor = True
        '
        'tlpFloors
        '
        Me.tlpFloors.ColumnCount = 2
        Me.tlpFloors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFloors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFloors.Controls.Add(Me.dgvFloors, 0, 0)
        Me.tlpFloors.Controls.Add(Me.btnCheckAllFloors, 1, 0)
        Me.tlpFloors.Controls.Add(Me.btnUncheckAllFloors, 1, 1)
        Me.tlpFloors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFloors.Location = New System.Drawing.Point(3, 3)
        Me.tlpFloors.Name = "tlpFloors"
        Me.tlpFloors.RowCount = 3
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFloors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFloors.Size = New System.Drawing.Size(744, 438)
        Me.tlpFloors.TabIndex = 1
        '
        'dgvFloors
        '
        Me.dgvFloors.AllowUserToAddRows = False
        Me.dgvFloors.AllowUserToDeleteRows = False
        Me.dgvFloors.AllowUserToOrderColumns = True
        Me.dgvFloors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFloors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colController, Me.colReader, Me.colFloor, Me.colCheck, Me.colControlerRedBr, Me.colIOBoard, Me.colOutputValue})
        Me.dgvFloors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFloors.Location = New System.Drawing.Point(3, 3)
        Me.dgvFloors.Name = "dgvFloors"
        Me.dgvFloors.RowHeadersVisible = False
        Me.tlpFloors.SetRowSpan(Me.dgvFloors, 3)
        Me.dgvFloors.Size = New System.Drawing.Size(590, 432)
        Me.dgvFloors.TabIndex = 0
        '
        'colController
        '
        Me.colController.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colController.HeaderText = "colController"
        Me.colController.Name = "colController"
        Me.colController.ReadOnly = True
        Me.colController.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colController.Width = 89
        '
        'colReader
        '
        Me.colReader.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colReader.HeaderText = "colReader"
        Me.colReader.Name = "colReader"
        Me.colReader.ReadOnly = True
        Me.colReader.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colReader.Width = 78
        '
        'colFloor
        '
        Me.colFloor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colFloor.HeaderText = "colFloor"
        Me.colFloor.Name = "colFloor"
        Me.colFloor.ReadOnly = True
        Me.colFloor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCheck
        '
        Me.colCheck.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colCheck.HeaderText = "colCheck"
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Width = 70
        '
        'colControlerRedBr
        '
        Me.colControlerRedBr.HeaderText = "RedBr"
        Me.colControlerRedBr.Name = "colControlerRedBr"
        Me.colControlerRedBr.ReadOnly = True
        Me.colControlerRedBr.Visible = False
        '
        'colIOBoard
        '
        Me.colIOBoard.HeaderText = "IOBoard"
        Me.colIOBoard.Name = "colIOBoard"
        Me.colIOBoard.ReadOnly = True
        Me.colIOBoard.Visible = False
        '
        'colOutputValue
        '
        Me.colOutputValue.HeaderText = "OutVal"
        Me.colOutputValue.Name = "colOutputValue"
        Me.colOutputValue.ReadOnly = True
        Me.colOutputValue.Visible = False
        '
        'btnCheckAllFloors
        '
        Me.btnCheckAllFloors.AutoSize = True
        Me.btnCheckAllFloors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCheckAllFloors.Location = New System.Drawing.Point(599, 3)
        Me.btnCheckAllFloors.Name = "btnCheckAllFloors"
        Me.btnCheckAllFloors.Size = New System.Drawing.Size(142, 32)
        Me.btnCheckAllFloors.TabIndex = 1
        Me.btnCheckAllFloors.Text = "btnCheckAllFloors"
        Me.btnCheckAllFloors.UseVisualStyleBackColor = True
        '
        'btnUncheckAllFloors
        '
        Me.btnUncheckAllFloors.AutoSize = True
        Me.btnUncheckAllFloors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUncheckAllFloors.Location = New System.Drawing.Point(599, 41)
        Me.btnUncheckAllFloors.Name = "btnUncheckAllFloors"
        Me.btnUncheckAllFloors.Size = New System.Drawing.Size(142, 32)
        Me.btnUncheckAllFloors.TabIndex = 2
        Me.btnUncheckAllFloors.Text = "btnUncheckAllFloors"
        Me.btnUncheckAllFloors.UseVisualStyleBackColor = True
        '
        'frmAccessLevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(764, 541)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmAccessLevel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Access level"
        CType(Me.dgvNoTZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabReaders.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.dgvYesTZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFloors.ResumeLayout(False)
        Me.tlpFloors.ResumeLayout(False)
        Me.tlpFloors.PerformLayout()
        CType(Me.dgvFloors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvNoTZ As System.Windows.Forms.DataGridView
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As Windows.Forms.TabControl
    Friend WithEvents tabReaders As Windows.Forms.TabPage
    Friend WithEvents tabFloors As Windows.Forms.TabPage
    Friend WithEvents dgvFloors As Windows.Forms.DataGridView
    Friend WithEvents tlpFloors As Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCheckAllFloors As Windows.Forms.Button
    Friend WithEvents btnUncheckAllFloors As Windows.Forms.Button
    Friend WithEvents colController As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReader As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFloor As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCheck As Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colControlerRedBr As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIOBoard As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOutputValue As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvYesTZ As System.Windows.Forms.DataGridView
    Friend WithEvents lblReadersWithoutTZ As Windows.Forms.Label
    Friend WithEvents lblReadersWithTZ As Windows.Forms.Label
    Friend WithEvents colControlerTZ As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDoorTZ As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReaderTZ As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colControllerNoTZ As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDoorNoTZ As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReaderNoTZ As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCheckReaderNoTZ As Windows.Forms.DataGridViewCheckBoxColumn
End Class
