<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWiegand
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWiegand))
        Me.cboxWiegand = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvParity = New System.Windows.Forms.DataGridView()
        Me.Item = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lokacija = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParityType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.StartByte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StopByte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.DataByte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bit7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bit6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bit5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bit4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bit3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bit2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bit1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bit0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvMaska = New System.Windows.Forms.DataGridView()
        Me.cboxLenght = New System.Windows.Forms.ComboBox()
        Me.btnChange_Size = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.gbFixedBits = New System.Windows.Forms.GroupBox()
        Me.cboFixedTo = New System.Windows.Forms.ComboBox()
        Me.cboFixedFrom = New System.Windows.Forms.ComboBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        CType(Me.dgvParity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMaska, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFixedBits.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboxWiegand
        '
        Me.cboxWiegand.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxWiegand.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxWiegand.FormattingEnabled = True
        Me.cboxWiegand.Location = New System.Drawing.Point(22, 33)
        Me.cboxWiegand.MaxLength = 30
        Me.cboxWiegand.Name = "cboxWiegand"
        Me.cboxWiegand.Size = New System.Drawing.Size(296, 24)
        Me.cboxWiegand.Sorted = True
        Me.cboxWiegand.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(19, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Lenght (bits)"
        '
        'dgvParity
        '
        Me.dgvParity.AllowUserToAddRows = False
        Me.dgvParity.AllowUserToDeleteRows = False
        Me.dgvParity.AllowUserToResizeColumns = False
        Me.dgvParity.AllowUserToResizeRows = False
        Me.dgvParity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvParity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvParity.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Item, Me.Lokacija, Me.ParityType, Me.StartByte, Me.StopByte})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvParity.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvParity.Location = New System.Drawing.Point(22, 113)
        Me.dgvParity.MultiSelect = False
        Me.dgvParity.Name = "dgvParity"
        Me.dgvParity.RowHeadersVisible = False
        Me.dgvParity.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvParity.Size = New System.Drawing.Size(361, 127)
        Me.dgvParity.TabIndex = 3
        '
        'Item
        '
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        Me.Item.DefaultCellStyle = DataGridViewCellStyle2
        Me.Item.HeaderText = "Item"
        Me.Item.MaxInputLength = 30
        Me.Item.Name = "Item"
        Me.Item.ReadOnly = True
        Me.Item.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Item.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Lokacija
        '
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = "0"
        Me.Lokacija.DefaultCellStyle = DataGridViewCellStyle3
        Me.Lokacija.HeaderText = "Location"
        Me.Lokacija.MaxInputLength = 3
        Me.Lokacija.Name = "Lokacija"
        Me.Lokacija.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Lokacija.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Lokacija.Width = 80
        '
        'ParityType
        '
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.ParityType.DefaultCellStyle = DataGridViewCellStyle4
        Me.ParityType.HeaderText = "Type"
        Me.ParityType.Items.AddRange(New Object() {"0", "1"})
        Me.ParityType.Name = "ParityType"
        Me.ParityType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ParityType.Width = 50
        '
        'StartByte
        '
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        Me.StartByte.DefaultCellStyle = DataGridViewCellStyle5
        Me.StartByte.HeaderText = "Start"
        Me.StartByte.MaxInputLength = 3
        Me.StartByte.Name = "StartByte"
        Me.StartByte.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StartByte.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.StartByte.Width = 50
        '
        'StopByte
        '
        Me.StopByte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        Me.StopByte.DefaultCellStyle = DataGridViewCellStyle6
        Me.StopByte.HeaderText = "Stop"
        Me.StopByte.MaxInputLength = 3
        Me.StopByte.Name = "StopByte"
        Me.StopByte.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StopByte.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.StopByte.Width = 70
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.AllowUserToResizeColumns = False
        Me.dgvData.AllowUserToResizeRows = False
        Me.dgvData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataByte, Me.bit7, Me.bit6, Me.bit5, Me.bit4, Me.bit3, Me.bit2, Me.bit1, Me.bit0})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvData.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvData.Location = New System.Drawing.Point(399, 113)
        Me.dgvData.MultiSelect = False
        Me.dgvData.Name = "dgvData"
        Me.dgvData.RowHeadersVisible = False
        Me.dgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvData.Size = New System.Drawing.Size(530, 127)
        Me.dgvData.TabIndex = 4
        '
        'DataByte
        '
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        Me.DataByte.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataByte.HeaderText = "Data"
        Me.DataByte.Name = "DataByte"
        Me.DataByte.ReadOnly = True
        Me.DataByte.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataByte.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'bit7
        '
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        Me.bit7.DefaultCellStyle = DataGridViewCellStyle9
        Me.bit7.HeaderText = "7"
        Me.bit7.MaxInputLength = 3
        Me.bit7.Name = "bit7"
        Me.bit7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.bit7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bit7.Width = 50
        '
        'bit6
        '
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        Me.bit6.DefaultCellStyle = DataGridViewCellStyle10
        Me.bit6.HeaderText = "6"
        Me.bit6.MaxInputLength = 3
        Me.bit6.Name = "bit6"
        Me.bit6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.bit6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bit6.Width = 50
        '
        'bit5
        '
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        Me.bit5.DefaultCellStyle = DataGridViewCellStyle11
        Me.bit5.HeaderText = "5"
        Me.bit5.MaxInputLength = 3
        Me.bit5.Name = "bit5"
        Me.bit5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.bit5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bit5.Width = 50
        '
        'bit4
        '
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        Me.bit4.DefaultCellStyle = DataGridViewCellStyle12
        Me.bit4.HeaderText = "4"
        Me.bit4.MaxInputLength = 3
        Me.bit4.Name = "bit4"
        Me.bit4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.bit4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bit4.Width = 50
        '
        'bit3
        '
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        Me.bit3.DefaultCellStyle = DataGridViewCellStyle13
        Me.bit3.HeaderText = "3"
        Me.bit3.MaxInputLength = 3
        Me.bit3.Name = "bit3"
        Me.bit3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.bit3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bit3.Width = 50
        '
        'bit2
        '
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        Me.bit2.DefaultCellStyle = DataGridViewCellStyle14
        Me.bit2.HeaderText = "2"
        Me.bit2.MaxInputLength = 3
        Me.bit2.Name = "bit2"
        Me.bit2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.bit2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bit2.Width = 50
        '
        'bit1
        '
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        Me.bit1.DefaultCellStyle = DataGridViewCellStyle15
        Me.bit1.HeaderText = "1"
        Me.bit1.MaxInputLength = 3
        Me.bit1.Name = "bit1"
        Me.bit1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.bit1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bit1.Width = 50
        '
        'bit0
        '
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        Me.bit0.DefaultCellStyle = DataGridViewCellStyle16
        Me.bit0.HeaderText = "0"
        Me.bit0.MaxInputLength = 3
        Me.bit0.Name = "bit0"
        Me.bit0.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.bit0.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bit0.Width = 50
        '
        'dgvMaska
        '
        Me.dgvMaska.AllowUserToAddRows = False
        Me.dgvMaska.AllowUserToDeleteRows = False
        Me.dgvMaska.AllowUserToResizeColumns = False
        Me.dgvMaska.AllowUserToResizeRows = False
        Me.dgvMaska.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.dgvMaska.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvMaska.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.NullValue = "0"
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMaska.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgvMaska.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvMaska.Location = New System.Drawing.Point(0, 270)
        Me.dgvMaska.MultiSelect = False
        Me.dgvMaska.Name = "dgvMaska"
        Me.dgvMaska.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        Me.dgvMaska.RowsDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvMaska.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvMaska.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvMaska.Size = New System.Drawing.Size(951, 145)
        Me.dgvMaska.TabIndex = 5
        '
        'cboxLenght
        '
        Me.cboxLenght.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxLenght.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxLenght.FormatString = "N0"
        Me.cboxLenght.FormattingEnabled = True
        Me.cboxLenght.Location = New System.Drawing.Point(178, 74)
        Me.cboxLenght.MaxLength = 3
        Me.cboxLenght.Name = "cboxLenght"
        Me.cboxLenght.Size = New System.Drawing.Size(71, 24)
        Me.cboxLenght.TabIndex = 1
        '
        'btnChange_Size
        '
        Me.btnChange_Size.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange_Size.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChange_Size.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange_Size.FlatAppearance.BorderSize = 0
        Me.btnChange_Size.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange_Size.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange_Size.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange_Size.Location = New System.Drawing.Point(274, 73)
        Me.btnChange_Size.Name = "btnChange_Size"
        Me.btnChange_Size.Size = New System.Drawing.Size(67, 25)
        Me.btnChange_Size.TabIndex = 2
        Me.btnChange_Size.Text = "Apply"
        Me.btnChange_Size.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Enabled = False
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(773, 33)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(76, 74)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'gbFixedBits
        '
        Me.gbFixedBits.Controls.Add(Me.cboFixedTo)
        Me.gbFixedBits.Controls.Add(Me.cboFixedFrom)
        Me.gbFixedBits.Controls.Add(Me.lblTo)
        Me.gbFixedBits.Controls.Add(Me.lblFrom)
        Me.gbFixedBits.Location = New System.Drawing.Point(408, 43)
        Me.gbFixedBits.Name = "gbFixedBits"
        Me.gbFixedBits.Size = New System.Drawing.Size(302, 55)
        Me.gbFixedBits.TabIndex = 7
        Me.gbFixedBits.TabStop = False
        Me.gbFixedBits.Text = "Check for fixed bits array"
        '
        'cboFixedTo
        '
        Me.cboFixedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFixedTo.FormattingEnabled = True
        Me.cboFixedTo.Location = New System.Drawing.Point(230, 23)
        Me.cboFixedTo.Name = "cboFixedTo"
        Me.cboFixedTo.Size = New System.Drawing.Size(66, 24)
        Me.cboFixedTo.TabIndex = 4
        '
        'cboFixedFrom
        '
        Me.cboFixedFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFixedFrom.FormattingEnabled = True
        Me.cboFixedFrom.Location = New System.Drawing.Point(79, 23)
        Me.cboFixedFrom.Name = "cboFixedFrom"
        Me.cboFixedFrom.Size = New System.Drawing.Size(66, 24)
        Me.cboFixedFrom.TabIndex = 3
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(162, 26)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(25, 16)
        Me.lblTo.TabIndex = 2
        Me.lblTo.Text = "To"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(6, 26)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(39, 16)
        Me.lblFrom.TabIndex = 0
        Me.lblFrom.Text = "From"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(338, 25)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmWiegand
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(951, 415)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.gbFixedBits)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnChange_Size)
        Me.Controls.Add(Me.cboxLenght)
        Me.Controls.Add(Me.dgvMaska)
        Me.Controls.Add(Me.dgvData)
        Me.Controls.Add(Me.dgvParity)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboxWiegand)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmWiegand"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wiegand"
        Me.TopMost = True
        CType(Me.dgvParity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMaska, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFixedBits.ResumeLayout(False)
        Me.gbFixedBits.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboxWiegand As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvParity As System.Windows.Forms.DataGridView
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
    Friend WithEvents dgvMaska As System.Windows.Forms.DataGridView
    Friend WithEvents cboxLenght As System.Windows.Forms.ComboBox
    Friend WithEvents btnChange_Size As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents DataByte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bit7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bit6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bit5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bit4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bit3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bit2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bit1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bit0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lokacija As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParityType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents StartByte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StopByte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbFixedBits As System.Windows.Forms.GroupBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents cboFixedTo As System.Windows.Forms.ComboBox
    Friend WithEvents cboFixedFrom As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
