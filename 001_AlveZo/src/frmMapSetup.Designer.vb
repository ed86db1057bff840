<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMapSetup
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblImage = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lbItems = New System.Windows.Forms.ListBox()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.checkShowName = New System.Windows.Forms.CheckBox()
        Me.checkShowLastEvent = New System.Windows.Forms.CheckBox()
        Me.lblResizeItem = New System.Windows.Forms.Label()
        Me.nudItemSize = New System.Windows.Forms.NumericUpDown()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pbSlika = New System.Windows.Forms.PictureBox()
        Me.cmsItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDeleteItemFromMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.ofdImage = New System.Windows.Forms.OpenFileDialog()
        Me.pnlLeft.SuspendLayout()
        CType(Me.nudItemSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSlika, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft: name, image, the items to place and the settings of the selected item
        '
        Me.pnlLeft.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblName, Me.txtName, Me.lblImage, Me.btnBrowse, Me.btnClear, Me.lblInfo, Me.lbItems, Me.lblInfo2, Me.checkShowName, Me.checkShowLastEvent, Me.lblResizeItem, Me.nudItemSize, Me.btnChange, Me.btnCancel})
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(240, 560)
        Me.lblName.Location = New System.Drawing.Point(6, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(228, 18)
        Me.lblName.Text = "Name"
        Me.txtName.Location = New System.Drawing.Point(6, 28)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(228, 22)
        Me.lblImage.Location = New System.Drawing.Point(6, 58)
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Size = New System.Drawing.Size(228, 18)
        Me.lblImage.Text = "Image"
        Me.btnBrowse.Location = New System.Drawing.Point(6, 78)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(110, 26)
        Me.btnBrowse.Text = "Browse"
        Me.btnClear.Location = New System.Drawing.Point(124, 78)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(110, 26)
        Me.btnClear.Text = "Clear"
        Me.lblInfo.Location = New System.Drawing.Point(6, 112)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(228, 34)
        Me.lblInfo.Text = "Info"
        Me.lbItems.Location = New System.Drawing.Point(6, 148)
        Me.lbItems.Name = "lbItems"
        Me.lbItems.Size = New System.Drawing.Size(228, 200)
        Me.lblInfo2.Location = New System.Drawing.Point(6, 354)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(228, 34)
        Me.lblInfo2.Text = "Info 2"
        Me.checkShowName.Location = New System.Drawing.Point(6, 392)
        Me.checkShowName.Name = "checkShowName"
        Me.checkShowName.Size = New System.Drawing.Size(228, 22)
        Me.checkShowName.Text = "Name"
        Me.checkShowLastEvent.Location = New System.Drawing.Point(6, 416)
        Me.checkShowLastEvent.Name = "checkShowLastEvent"
        Me.checkShowLastEvent.Size = New System.Drawing.Size(228, 22)
        Me.checkShowLastEvent.Text = "Last event"
        Me.lblResizeItem.Location = New System.Drawing.Point(6, 444)
        Me.lblResizeItem.Name = "lblResizeItem"
        Me.lblResizeItem.Size = New System.Drawing.Size(140, 18)
        Me.lblResizeItem.Text = "Resize item"
        Me.nudItemSize.Location = New System.Drawing.Point(150, 442)
        Me.nudItemSize.Minimum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.nudItemSize.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudItemSize.Value = New Decimal(New Integer() {32, 0, 0, 0})
        Me.nudItemSize.Name = "nudItemSize"
        Me.nudItemSize.Size = New System.Drawing.Size(84, 22)
        Me.btnChange.Location = New System.Drawing.Point(6, 510)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(110, 30)
        Me.btnChange.Text = "Save"
        Me.btnCancel.Location = New System.Drawing.Point(124, 510)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 30)
        Me.btnCancel.Text = "Cancel"
        '
        'pbSlika: the map, items placed on it
        '
        Me.pbSlika.BackColor = System.Drawing.Color.White
        Me.pbSlika.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbSlika.Name = "pbSlika"
        Me.pbSlika.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSlika.TabStop = False
        '
        'cmsItem
        '
        Me.cmsItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDeleteItemFromMap})
        Me.cmsItem.Name = "cmsItem"
        Me.tsmiDeleteItemFromMap.Name = "tsmiDeleteItemFromMap"
        Me.tsmiDeleteItemFromMap.Text = "Delete item from map"
        '
        'ofdImage
        '
        Me.ofdImage.Filter = "Images|*.bmp;*.jpg;*.jpeg;*.png;*.gif|*.*|*.*"
        '
        'frmMapSetup
        '
        Me.ClientSize = New System.Drawing.Size(840, 560)
        Me.Controls.Add(Me.pbSlika)
        Me.Controls.Add(Me.pnlLeft)
        Me.Name = "frmMapSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.nudItemSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSlika, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsItem.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblImage As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lbItems As System.Windows.Forms.ListBox
    Friend WithEvents lblInfo2 As System.Windows.Forms.Label
    Friend WithEvents checkShowName As System.Windows.Forms.CheckBox
    Friend WithEvents checkShowLastEvent As System.Windows.Forms.CheckBox
    Friend WithEvents lblResizeItem As System.Windows.Forms.Label
    Friend WithEvents nudItemSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pbSlika As System.Windows.Forms.PictureBox
    Friend WithEvents cmsItem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDeleteItemFromMap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofdImage As System.Windows.Forms.OpenFileDialog
End Class
