Partial Class frmMainID
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainID))
        Me.menuMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabControlCard = New System.Windows.Forms.TabControl()
        Me.tabFront = New System.Windows.Forms.TabPage()
        Me.tabBack = New System.Windows.Forms.TabPage()
        Me.dialogSaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.dialogOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.toolstripControl = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tsLabelControlName = New System.Windows.Forms.ToolStripLabel()
        Me.toolstripAddItems = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.tsdropbuttonAddUserItem = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiUserName = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiJobTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmidepartment = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWorkgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEmployeeID = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBlood = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDetail1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDetail2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDetail3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDetail4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDetail5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbuttonUserImage = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonfreetext = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonFreeImage = New System.Windows.Forms.ToolStripButton()
        Me.toolstripImage = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbuttonLoadPic = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonRemoveImage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbuttonBackgroundColor = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonRemoveBackgroundColor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripBasic = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbuttonDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonBringToFront = New System.Windows.Forms.ToolStripButton()
        Me.tsButtonSendToBack = New System.Windows.Forms.ToolStripButton()
        Me.toolstripDateFormat = New System.Windows.Forms.ToolStrip()
        Me.tslabelDateFormat = New System.Windows.Forms.ToolStripLabel()
        Me.tscomboDateTimeFormat = New System.Windows.Forms.ToolStripComboBox()
        Me.tscomboDate1 = New System.Windows.Forms.ToolStripComboBox()
        Me.tstextDateSeparator = New System.Windows.Forms.ToolStripTextBox()
        Me.tscomboDate2 = New System.Windows.Forms.ToolStripComboBox()
        Me.tslabeltDateSeparator = New System.Windows.Forms.ToolStripLabel()
        Me.tscomboDate3 = New System.Windows.Forms.ToolStripComboBox()
        Me.toolstripFont = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.tscomboboxFontName = New System.Windows.Forms.ToolStripComboBox()
        Me.tscomboboxFontSize = New System.Windows.Forms.ToolStripComboBox()
        Me.tsButtonBold = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonItalic = New System.Windows.Forms.ToolStripButton()
        Me.tsButtonUnderline = New System.Windows.Forms.ToolStripButton()
        Me.tsButtonAlignLeft = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonAlignCenter = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonAlignRight = New System.Windows.Forms.ToolStripButton()
        Me.tsButtonFontColor = New System.Windows.Forms.ToolStripButton()
        Me.tstextLabelText = New System.Windows.Forms.ToolStripTextBox()
        Me.toolstripPrinter = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tscomboPrinters = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbuttonLandscape = New System.Windows.Forms.ToolStripButton()
        Me.tscomboSides = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbuttonPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.tsbuttonPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.dialogFontColor = New System.Windows.Forms.ColorDialog()
        Me.dialogOpenPicture = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.spanelFront = New Card_designer.ShapedPanel()
        Me.spanelBack = New Card_designer.ShapedPanel()
        Me.menuMain.SuspendLayout()
        Me.tabControlCard.SuspendLayout()
        Me.tabFront.SuspendLayout()
        Me.tabBack.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.toolstripControl.SuspendLayout()
        Me.toolstripAddItems.SuspendLayout()
        Me.toolstripImage.SuspendLayout()
        Me.ToolStripBasic.SuspendLayout()
        Me.toolstripDateFormat.SuspendLayout()
        Me.toolstripFont.SuspendLayout()
        Me.toolstripPrinter.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuMain
        '
        Me.menuMain.BackColor = System.Drawing.SystemColors.Menu
        Me.menuMain.Dock = System.Windows.Forms.DockStyle.None
        Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.menuMain.Location = New System.Drawing.Point(0, 0)
        Me.menuMain.Name = "menuMain"
        Me.menuMain.Padding = New System.Windows.Forms.Padding(8, 2, 0, 0)
        Me.menuMain.Size = New System.Drawing.Size(1046, 24)
        Me.menuMain.TabIndex = 0
        Me.menuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNew, Me.tsmiOpen, Me.toolStripSeparator, Me.tsmiSave, Me.tsmiSaveAs, Me.toolStripSeparator1, Me.PrintPreviewToolStripMenuItem, Me.toolStripSeparator2, Me.tsmiExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 22)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'tsmiNew
        '
        Me.tsmiNew.Image = CType(resources.GetObject("tsmiNew.Image"), System.Drawing.Image)
        Me.tsmiNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiNew.Name = "tsmiNew"
        Me.tsmiNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsmiNew.Size = New System.Drawing.Size(146, 22)
        Me.tsmiNew.Text = "&New"
        '
        'tsmiOpen
        '
        Me.tsmiOpen.Image = CType(resources.GetObject("tsmiOpen.Image"), System.Drawing.Image)
        Me.tsmiOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiOpen.Name = "tsmiOpen"
        Me.tsmiOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmiOpen.Size = New System.Drawing.Size(146, 22)
        Me.tsmiOpen.Text = "&Open"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(143, 6)
        '
        'tsmiSave
        '
        Me.tsmiSave.Image = CType(resources.GetObject("tsmiSave.Image"), System.Drawing.Image)
        Me.tsmiSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiSave.Name = "tsmiSave"
        Me.tsmiSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmiSave.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSave.Text = "&Save"
        '
        'tsmiSaveAs
        '
        Me.tsmiSaveAs.Name = "tsmiSaveAs"
        Me.tsmiSaveAs.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSaveAs.Text = "Save &As"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(143, 6)
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Pre&view"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(143, 6)
        '
        'tsmiExit
        '
        Me.tsmiExit.Name = "tsmiExit"
        Me.tsmiExit.Size = New System.Drawing.Size(146, 22)
        Me.tsmiExit.Text = "E&xit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewHelpToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ViewHelpToolStripMenuItem
        '
        Me.ViewHelpToolStripMenuItem.Name = "ViewHelpToolStripMenuItem"
        Me.ViewHelpToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.ViewHelpToolStripMenuItem.Text = "View Help    F1"
        '
        'tabControlCard
        '
        Me.tabControlCard.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabControlCard.Controls.Add(Me.tabFront)
        Me.tabControlCard.Controls.Add(Me.tabBack)
        Me.tabControlCard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControlCard.Location = New System.Drawing.Point(0, 10)
        Me.tabControlCard.Margin = New System.Windows.Forms.Padding(0)
        Me.tabControlCard.Name = "tabControlCard"
        Me.tabControlCard.SelectedIndex = 0
        Me.tabControlCard.Size = New System.Drawing.Size(1046, 469)
        Me.tabControlCard.TabIndex = 1
        '
        'tabFront
        '
        Me.tabFront.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.tabFront.Controls.Add(Me.spanelFront)
        Me.tabFront.Location = New System.Drawing.Point(4, 28)
        Me.tabFront.Margin = New System.Windows.Forms.Padding(4)
        Me.tabFront.Name = "tabFront"
        Me.tabFront.Padding = New System.Windows.Forms.Padding(4)
        Me.tabFront.Size = New System.Drawing.Size(1038, 437)
        Me.tabFront.TabIndex = 0
        Me.tabFront.Text = "Front side"
        Me.tabFront.UseVisualStyleBackColor = True
        '
        'tabBack
        '
        Me.tabBack.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.tabBack.Controls.Add(Me.spanelBack)
        Me.tabBack.Location = New System.Drawing.Point(4, 28)
        Me.tabBack.Margin = New System.Windows.Forms.Padding(4)
        Me.tabBack.Name = "tabBack"
        Me.tabBack.Padding = New System.Windows.Forms.Padding(4)
        Me.tabBack.Size = New System.Drawing.Size(1038, 437)
        Me.tabBack.TabIndex = 1
        Me.tabBack.Text = "Back side"
        Me.tabBack.UseVisualStyleBackColor = True
        '
        'dialogSaveFile
        '
        Me.dialogSaveFile.DefaultExt = "idcard"
        Me.dialogSaveFile.Filter = "Card design|*.idcard"
        '
        'dialogOpenFile
        '
        Me.dialogOpenFile.FileName = "OpenFileDialog1"
        Me.dialogOpenFile.Filter = "Card design|*.idcard"
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.tabControlCard)
        Me.ToolStripContainer1.ContentPanel.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1046, 479)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1046, 681)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.menuMain)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.toolstripControl)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.toolstripAddItems)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.toolstripImage)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStripBasic)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.toolstripDateFormat)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.toolstripFont)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.toolstripPrinter)
        '
        'toolstripControl
        '
        Me.toolstripControl.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.toolstripControl.Dock = System.Windows.Forms.DockStyle.None
        Me.toolstripControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tsLabelControlName})
        Me.toolstripControl.Location = New System.Drawing.Point(0, 24)
        Me.toolstripControl.Name = "toolstripControl"
        Me.toolstripControl.Size = New System.Drawing.Size(1046, 25)
        Me.toolstripControl.Stretch = True
        Me.toolstripControl.TabIndex = 2
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.AutoSize = False
        Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripLabel1.Text = "Selected item:"
        Me.ToolStripLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsLabelControlName
        '
        Me.tsLabelControlName.BackColor = System.Drawing.Color.White
        Me.tsLabelControlName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsLabelControlName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsLabelControlName.ForeColor = System.Drawing.Color.Red
        Me.tsLabelControlName.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsLabelControlName.Name = "tsLabelControlName"
        Me.tsLabelControlName.Size = New System.Drawing.Size(0, 22)
        '
        'toolstripAddItems
        '
        Me.toolstripAddItems.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.toolstripAddItems.Dock = System.Windows.Forms.DockStyle.None
        Me.toolstripAddItems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3, Me.tsdropbuttonAddUserItem, Me.tsbuttonUserImage, Me.tsbuttonfreetext, Me.tsbuttonFreeImage})
        Me.toolstripAddItems.Location = New System.Drawing.Point(0, 49)
        Me.toolstripAddItems.Name = "toolstripAddItems"
        Me.toolstripAddItems.Size = New System.Drawing.Size(1046, 25)
        Me.toolstripAddItems.Stretch = True
        Me.toolstripAddItems.TabIndex = 6
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.AutoSize = False
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripLabel3.Text = "Add: "
        Me.ToolStripLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsdropbuttonAddUserItem
        '
        Me.tsdropbuttonAddUserItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsdropbuttonAddUserItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiUserName, Me.tsmiJobTitle, Me.tsmidepartment, Me.tsmiAL, Me.tsmiStart, Me.tsmiEnd, Me.tsmiWorkgroup, Me.tsmiEmployeeID, Me.tsmiBlood, Me.tsmiDetail1, Me.tsmiDetail2, Me.tsmiDetail3, Me.tsmiDetail4, Me.tsmiDetail5})
        Me.tsdropbuttonAddUserItem.Image = CType(resources.GetObject("tsdropbuttonAddUserItem.Image"), System.Drawing.Image)
        Me.tsdropbuttonAddUserItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsdropbuttonAddUserItem.Name = "tsdropbuttonAddUserItem"
        Me.tsdropbuttonAddUserItem.Size = New System.Drawing.Size(70, 22)
        Me.tsdropbuttonAddUserItem.Text = "User Item"
        '
        'tsmiUserName
        '
        Me.tsmiUserName.Name = "tsmiUserName"
        Me.tsmiUserName.Size = New System.Drawing.Size(153, 22)
        Me.tsmiUserName.Tag = "Name"
        Me.tsmiUserName.Text = "User Name"
        '
        'tsmiJobTitle
        '
        Me.tsmiJobTitle.Name = "tsmiJobTitle"
        Me.tsmiJobTitle.Size = New System.Drawing.Size(153, 22)
        Me.tsmiJobTitle.Tag = "Detail2"
        Me.tsmiJobTitle.Text = "Job title"
        '
        'tsmidepartment
        '
        Me.tsmidepartment.Name = "tsmidepartment"
        Me.tsmidepartment.Size = New System.Drawing.Size(153, 22)
        Me.tsmidepartment.Tag = "Department"
        Me.tsmidepartment.Text = "Department"
        '
        'tsmiAL
        '
        Me.tsmiAL.Name = "tsmiAL"
        Me.tsmiAL.Size = New System.Drawing.Size(153, 22)
        Me.tsmiAL.Tag = "AL"
        Me.tsmiAL.Text = "Access level"
        '
        'tsmiStart
        '
        Me.tsmiStart.Name = "tsmiStart"
        Me.tsmiStart.Size = New System.Drawing.Size(153, 22)
        Me.tsmiStart.Tag = "Start"
        Me.tsmiStart.Text = "Start of validity"
        '
        'tsmiEnd
        '
        Me.tsmiEnd.Name = "tsmiEnd"
        Me.tsmiEnd.Size = New System.Drawing.Size(153, 22)
        Me.tsmiEnd.Tag = "Stop"
        Me.tsmiEnd.Text = "End of validity"
        '
        'tsmiWorkgroup
        '
        Me.tsmiWorkgroup.Name = "tsmiWorkgroup"
        Me.tsmiWorkgroup.Size = New System.Drawing.Size(153, 22)
        Me.tsmiWorkgroup.Tag = "Workgroup"
        Me.tsmiWorkgroup.Text = "Workgroup"
        '
        'tsmiEmployeeID
        '
        Me.tsmiEmployeeID.Name = "tsmiEmployeeID"
        Me.tsmiEmployeeID.Size = New System.Drawing.Size(153, 22)
        Me.tsmiEmployeeID.Tag = "Detail1"
        Me.tsmiEmployeeID.Text = "Employee ID"
        '
        'tsmiBlood
        '
        Me.tsmiBlood.Name = "tsmiBlood"
        Me.tsmiBlood.Size = New System.Drawing.Size(153, 22)
        Me.tsmiBlood.Tag = "Detail8"
        Me.tsmiBlood.Text = "Blood group"
        '
        'tsmiDetail1
        '
        Me.tsmiDetail1.Name = "tsmiDetail1"
        Me.tsmiDetail1.Size = New System.Drawing.Size(153, 22)
        Me.tsmiDetail1.Tag = "Detail13"
        Me.tsmiDetail1.Text = "Detail 1"
        '
        'tsmiDetail2
        '
        Me.tsmiDetail2.Name = "tsmiDetail2"
        Me.tsmiDetail2.Size = New System.Drawing.Size(153, 22)
        Me.tsmiDetail2.Tag = "Detail14"
        Me.tsmiDetail2.Text = "Detail 2"
        '
        'tsmiDetail3
        '
        Me.tsmiDetail3.Name = "tsmiDetail3"
        Me.tsmiDetail3.Size = New System.Drawing.Size(153, 22)
        Me.tsmiDetail3.Tag = "Detail15"
        Me.tsmiDetail3.Text = "Detail 3"
        '
        'tsmiDetail4
        '
        Me.tsmiDetail4.Name = "tsmiDetail4"
        Me.tsmiDetail4.Size = New System.Drawing.Size(153, 22)
        Me.tsmiDetail4.Tag = "Detail16"
        Me.tsmiDetail4.Text = "Detail 4"
        '
        'tsmiDetail5
        '
        Me.tsmiDetail5.Name = "tsmiDetail5"
        Me.tsmiDetail5.Size = New System.Drawing.Size(153, 22)
        Me.tsmiDetail5.Tag = "Detail17"
        Me.tsmiDetail5.Text = "Detail 5"
        '
        'tsbuttonUserImage
        '
        Me.tsbuttonUserImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonUserImage.Image = CType(resources.GetObject("tsbuttonUserImage.Image"), System.Drawing.Image)
        Me.tsbuttonUserImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonUserImage.Name = "tsbuttonUserImage"
        Me.tsbuttonUserImage.Size = New System.Drawing.Size(70, 22)
        Me.tsbuttonUserImage.Tag = "Foto"
        Me.tsbuttonUserImage.Text = "User Image"
        '
        'tsbuttonfreetext
        '
        Me.tsbuttonfreetext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonfreetext.Image = CType(resources.GetObject("tsbuttonfreetext.Image"), System.Drawing.Image)
        Me.tsbuttonfreetext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonfreetext.Name = "tsbuttonfreetext"
        Me.tsbuttonfreetext.Size = New System.Drawing.Size(32, 22)
        Me.tsbuttonfreetext.Tag = "FreeText"
        Me.tsbuttonfreetext.Text = "Text"
        '
        'tsbuttonFreeImage
        '
        Me.tsbuttonFreeImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonFreeImage.Image = CType(resources.GetObject("tsbuttonFreeImage.Image"), System.Drawing.Image)
        Me.tsbuttonFreeImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonFreeImage.Name = "tsbuttonFreeImage"
        Me.tsbuttonFreeImage.Size = New System.Drawing.Size(44, 22)
        Me.tsbuttonFreeImage.Tag = "FreeImage"
        Me.tsbuttonFreeImage.Text = "Image"
        '
        'toolstripImage
        '
        Me.toolstripImage.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.toolstripImage.Dock = System.Windows.Forms.DockStyle.None
        Me.toolstripImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.tsbuttonLoadPic, Me.tsbuttonRemoveImage, Me.ToolStripLabel5, Me.tsbuttonBackgroundColor, Me.tsbuttonRemoveBackgroundColor})
        Me.toolstripImage.Location = New System.Drawing.Point(0, 74)
        Me.toolstripImage.Name = "toolstripImage"
        Me.toolstripImage.Size = New System.Drawing.Size(1046, 25)
        Me.toolstripImage.Stretch = True
        Me.toolstripImage.TabIndex = 3
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.AutoSize = False
        Me.ToolStripLabel4.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripLabel4.Text = "Image: "
        Me.ToolStripLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsbuttonLoadPic
        '
        Me.tsbuttonLoadPic.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.tsbuttonLoadPic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonLoadPic.Name = "tsbuttonLoadPic"
        Me.tsbuttonLoadPic.Size = New System.Drawing.Size(37, 22)
        Me.tsbuttonLoadPic.Text = "Load"
        '
        'tsbuttonRemoveImage
        '
        Me.tsbuttonRemoveImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonRemoveImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonRemoveImage.Name = "tsbuttonRemoveImage"
        Me.tsbuttonRemoveImage.Size = New System.Drawing.Size(54, 22)
        Me.tsbuttonRemoveImage.Text = "Remove"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(59, 22)
        Me.ToolStripLabel5.Text = "Fill color: "
        '
        'tsbuttonBackgroundColor
        '
        Me.tsbuttonBackgroundColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonBackgroundColor.Image = CType(resources.GetObject("tsbuttonBackgroundColor.Image"), System.Drawing.Image)
        Me.tsbuttonBackgroundColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonBackgroundColor.Name = "tsbuttonBackgroundColor"
        Me.tsbuttonBackgroundColor.Size = New System.Drawing.Size(42, 22)
        Me.tsbuttonBackgroundColor.Text = "Select"
        '
        'tsbuttonRemoveBackgroundColor
        '
        Me.tsbuttonRemoveBackgroundColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonRemoveBackgroundColor.Image = CType(resources.GetObject("tsbuttonRemoveBackgroundColor.Image"), System.Drawing.Image)
        Me.tsbuttonRemoveBackgroundColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonRemoveBackgroundColor.Name = "tsbuttonRemoveBackgroundColor"
        Me.tsbuttonRemoveBackgroundColor.Size = New System.Drawing.Size(38, 22)
        Me.tsbuttonRemoveBackgroundColor.Text = "Clear"
        '
        'ToolStripBasic
        '
        Me.ToolStripBasic.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.ToolStripBasic.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripBasic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel6, Me.tsbuttonDeleteItem, Me.tsbuttonBringToFront, Me.tsButtonSendToBack})
        Me.ToolStripBasic.Location = New System.Drawing.Point(0, 99)
        Me.ToolStripBasic.Name = "ToolStripBasic"
        Me.ToolStripBasic.Size = New System.Drawing.Size(1046, 25)
        Me.ToolStripBasic.Stretch = True
        Me.ToolStripBasic.TabIndex = 4
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.AutoSize = False
        Me.ToolStripLabel6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripLabel6.Text = "Item: "
        Me.ToolStripLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsbuttonDeleteItem
        '
        Me.tsbuttonDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonDeleteItem.Image = CType(resources.GetObject("tsbuttonDeleteItem.Image"), System.Drawing.Image)
        Me.tsbuttonDeleteItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonDeleteItem.Name = "tsbuttonDeleteItem"
        Me.tsbuttonDeleteItem.Size = New System.Drawing.Size(44, 22)
        Me.tsbuttonDeleteItem.Text = "Delete"
        '
        'tsbuttonBringToFront
        '
        Me.tsbuttonBringToFront.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.tsbuttonBringToFront.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonBringToFront.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonBringToFront.Name = "tsbuttonBringToFront"
        Me.tsbuttonBringToFront.Size = New System.Drawing.Size(84, 22)
        Me.tsbuttonBringToFront.Text = "Bring to Front"
        '
        'tsButtonSendToBack
        '
        Me.tsButtonSendToBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsButtonSendToBack.Name = "tsButtonSendToBack"
        Me.tsButtonSendToBack.Size = New System.Drawing.Size(79, 22)
        Me.tsButtonSendToBack.Text = "Send to back"
        '
        'toolstripDateFormat
        '
        Me.toolstripDateFormat.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.toolstripDateFormat.Dock = System.Windows.Forms.DockStyle.None
        Me.toolstripDateFormat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslabelDateFormat, Me.tscomboDateTimeFormat, Me.tscomboDate1, Me.tstextDateSeparator, Me.tscomboDate2, Me.tslabeltDateSeparator, Me.tscomboDate3})
        Me.toolstripDateFormat.Location = New System.Drawing.Point(0, 124)
        Me.toolstripDateFormat.Name = "toolstripDateFormat"
        Me.toolstripDateFormat.Size = New System.Drawing.Size(1046, 28)
        Me.toolstripDateFormat.Stretch = True
        Me.toolstripDateFormat.TabIndex = 7
        '
        'tslabelDateFormat
        '
        Me.tslabelDateFormat.AutoSize = False
        Me.tslabelDateFormat.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslabelDateFormat.Name = "tslabelDateFormat"
        Me.tslabelDateFormat.Size = New System.Drawing.Size(120, 22)
        Me.tslabelDateFormat.Text = "Date Time Format:"
        Me.tslabelDateFormat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tscomboDateTimeFormat
        '
        Me.tscomboDateTimeFormat.Items.AddRange(New Object() {"Date", "Date Time", "Time Date"})
        Me.tscomboDateTimeFormat.Name = "tscomboDateTimeFormat"
        Me.tscomboDateTimeFormat.Size = New System.Drawing.Size(80, 28)
        '
        'tscomboDate1
        '
        Me.tscomboDate1.Items.AddRange(New Object() {"dd", "MM", "MMM", "MMMM", "yy", "yyyy"})
        Me.tscomboDate1.Name = "tscomboDate1"
        Me.tscomboDate1.Size = New System.Drawing.Size(75, 28)
        '
        'tstextDateSeparator
        '
        Me.tstextDateSeparator.AutoSize = False
        Me.tstextDateSeparator.MaxLength = 1
        Me.tstextDateSeparator.Name = "tstextDateSeparator"
        Me.tstextDateSeparator.Size = New System.Drawing.Size(15, 25)
        Me.tstextDateSeparator.Text = "/"
        Me.tstextDateSeparator.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tscomboDate2
        '
        Me.tscomboDate2.Items.AddRange(New Object() {"dd", "MM", "MMM", "MMMM", "yy", "yyyy"})
        Me.tscomboDate2.Name = "tscomboDate2"
        Me.tscomboDate2.Size = New System.Drawing.Size(75, 28)
        '
        'tslabeltDateSeparator
        '
        Me.tslabeltDateSeparator.AutoSize = False
        Me.tslabeltDateSeparator.Name = "tslabeltDateSeparator"
        Me.tslabeltDateSeparator.Size = New System.Drawing.Size(15, 25)
        Me.tslabeltDateSeparator.Text = "/"
        '
        'tscomboDate3
        '
        Me.tscomboDate3.Items.AddRange(New Object() {"dd", "MM", "MMM", "MMMM", "yy", "yyyy"})
        Me.tscomboDate3.Name = "tscomboDate3"
        Me.tscomboDate3.Size = New System.Drawing.Size(75, 28)
        '
        'toolstripFont
        '
        Me.toolstripFont.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.toolstripFont.Dock = System.Windows.Forms.DockStyle.None
        Me.toolstripFont.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel7, Me.tscomboboxFontName, Me.tscomboboxFontSize, Me.tsButtonBold, Me.tsbuttonItalic, Me.tsButtonUnderline, Me.tsButtonAlignLeft, Me.tsbuttonAlignCenter, Me.tsbuttonAlignRight, Me.tsButtonFontColor, Me.tstextLabelText})
        Me.toolstripFont.Location = New System.Drawing.Point(0, 177)
        Me.toolstripFont.Name = "toolstripFont"
        Me.toolstripFont.Size = New System.Drawing.Size(1046, 25)
        Me.toolstripFont.Stretch = True
        Me.toolstripFont.TabIndex = 1
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.AutoSize = False
        Me.ToolStripLabel7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripLabel7.Text = "Text properties:"
        Me.ToolStripLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tscomboboxFontName
        '
        Me.tscomboboxFontName.DropDownWidth = 200
        Me.tscomboboxFontName.Name = "tscomboboxFontName"
        Me.tscomboboxFontName.Size = New System.Drawing.Size(150, 25)
        '
        'tscomboboxFontSize
        '
        Me.tscomboboxFontSize.AutoSize = False
        Me.tscomboboxFontSize.Name = "tscomboboxFontSize"
        Me.tscomboboxFontSize.Size = New System.Drawing.Size(50, 23)
        Me.tscomboboxFontSize.Text = "100"
        '
        'tsButtonBold
        '
        Me.tsButtonBold.CheckOnClick = True
        Me.tsButtonBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsButtonBold.Image = My.Resources.Resources.Bold
        Me.tsButtonBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsButtonBold.Name = "tsButtonBold"
        Me.tsButtonBold.Size = New System.Drawing.Size(23, 22)
        Me.tsButtonBold.Text = "ToolStripButton1"
        '
        'tsbuttonItalic
        '
        Me.tsbuttonItalic.CheckOnClick = True
        Me.tsbuttonItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbuttonItalic.Image = My.Resources.Resources.Italic
        Me.tsbuttonItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonItalic.Name = "tsbuttonItalic"
        Me.tsbuttonItalic.Size = New System.Drawing.Size(23, 22)
        Me.tsbuttonItalic.Text = "ToolStripButton2"
        '
        'tsButtonUnderline
        '
        Me.tsButtonUnderline.CheckOnClick = True
        Me.tsButtonUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsButtonUnderline.Image = My.Resources.Resources.Underline
        Me.tsButtonUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsButtonUnderline.Name = "tsButtonUnderline"
        Me.tsButtonUnderline.Size = New System.Drawing.Size(23, 22)
        Me.tsButtonUnderline.Text = "ToolStripButton3"
        '
        'tsButtonAlignLeft
        '
        Me.tsButtonAlignLeft.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.tsButtonAlignLeft.CheckOnClick = True
        Me.tsButtonAlignLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsButtonAlignLeft.Image = My.Resources.Resources.LeftAlign
        Me.tsButtonAlignLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsButtonAlignLeft.Name = "tsButtonAlignLeft"
        Me.tsButtonAlignLeft.Size = New System.Drawing.Size(23, 22)
        Me.tsButtonAlignLeft.Text = "ToolStripButton1"
        '
        'tsbuttonAlignCenter
        '
        Me.tsbuttonAlignCenter.CheckOnClick = True
        Me.tsbuttonAlignCenter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbuttonAlignCenter.Image = My.Resources.Resources.CenterAlign
        Me.tsbuttonAlignCenter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonAlignCenter.Name = "tsbuttonAlignCenter"
        Me.tsbuttonAlignCenter.Size = New System.Drawing.Size(23, 22)
        Me.tsbuttonAlignCenter.Text = "ToolStripButton2"
        '
        'tsbuttonAlignRight
        '
        Me.tsbuttonAlignRight.CheckOnClick = True
        Me.tsbuttonAlignRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbuttonAlignRight.Image = My.Resources.Resources.RightAlign
        Me.tsbuttonAlignRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonAlignRight.Name = "tsbuttonAlignRight"
        Me.tsbuttonAlignRight.Size = New System.Drawing.Size(23, 22)
        Me.tsbuttonAlignRight.Text = "ToolStripButton3"
        '
        'tsButtonFontColor
        '
        Me.tsButtonFontColor.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.tsButtonFontColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsButtonFontColor.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsButtonFontColor.ForeColor = System.Drawing.Color.Black
        Me.tsButtonFontColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsButtonFontColor.Name = "tsButtonFontColor"
        Me.tsButtonFontColor.Size = New System.Drawing.Size(65, 22)
        Me.tsButtonFontColor.Text = "Font color"
        Me.tsButtonFontColor.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'tstextLabelText
        '
        Me.tstextLabelText.AutoSize = False
        Me.tstextLabelText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tstextLabelText.MaxLength = 200
        Me.tstextLabelText.Name = "tstextLabelText"
        Me.tstextLabelText.Size = New System.Drawing.Size(250, 25)
        '
        'toolstripPrinter
        '
        Me.toolstripPrinter.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.toolstripPrinter.Dock = System.Windows.Forms.DockStyle.None
        Me.toolstripPrinter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel8, Me.ToolStripLabel2, Me.tscomboPrinters, Me.tsbuttonLandscape, Me.tscomboSides, Me.tsbuttonPageSetup, Me.tsbuttonPrintPreview})
        Me.toolstripPrinter.Location = New System.Drawing.Point(0, 152)
        Me.toolstripPrinter.Name = "toolstripPrinter"
        Me.toolstripPrinter.Size = New System.Drawing.Size(1046, 25)
        Me.toolstripPrinter.Stretch = True
        Me.toolstripPrinter.TabIndex = 5
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.AutoSize = False
        Me.ToolStripLabel8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripLabel8.Text = "Printing: "
        Me.ToolStripLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(42, 22)
        Me.ToolStripLabel2.Text = "Printer"
        '
        'tscomboPrinters
        '
        Me.tscomboPrinters.AutoSize = False
        Me.tscomboPrinters.Name = "tscomboPrinters"
        Me.tscomboPrinters.Size = New System.Drawing.Size(200, 23)
        '
        'tsbuttonLandscape
        '
        Me.tsbuttonLandscape.Image = My.Resources.Resources.Landscape
        Me.tsbuttonLandscape.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonLandscape.Name = "tsbuttonLandscape"
        Me.tsbuttonLandscape.Size = New System.Drawing.Size(114, 22)
        Me.tsbuttonLandscape.Text = "Page orientation"
        '
        'tscomboSides
        '
        Me.tscomboSides.Items.AddRange(New Object() {"Front and Back side", "Front side only"})
        Me.tscomboSides.Name = "tscomboSides"
        Me.tscomboSides.Size = New System.Drawing.Size(130, 25)
        '
        'tsbuttonPageSetup
        '
        Me.tsbuttonPageSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonPageSetup.Image = CType(resources.GetObject("tsbuttonPageSetup.Image"), System.Drawing.Image)
        Me.tsbuttonPageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonPageSetup.Name = "tsbuttonPageSetup"
        Me.tsbuttonPageSetup.Size = New System.Drawing.Size(69, 22)
        Me.tsbuttonPageSetup.Text = "Page setup"
        '
        'tsbuttonPrintPreview
        '
        Me.tsbuttonPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbuttonPrintPreview.Image = CType(resources.GetObject("tsbuttonPrintPreview.Image"), System.Drawing.Image)
        Me.tsbuttonPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbuttonPrintPreview.Name = "tsbuttonPrintPreview"
        Me.tsbuttonPrintPreview.Size = New System.Drawing.Size(80, 22)
        Me.tsbuttonPrintPreview.Text = "Print preview"
        '
        'dialogFontColor
        '
        Me.dialogFontColor.AnyColor = True
        Me.dialogFontColor.FullOpen = True
        '
        'dialogOpenPicture
        '
        Me.dialogOpenPicture.Filter = "Image|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "IDCard"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.UseAntiAlias = True
        Me.PrintPreviewDialog1.Visible = False
        '
        'spanelFront
        '
        Me.spanelFront.BackColor = System.Drawing.Color.White
        Me.spanelFront.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.spanelFront.BorderColor = System.Drawing.Color.White
        Me.spanelFront.Edge = 26
        Me.spanelFront.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spanelFront.Location = New System.Drawing.Point(10, 10)
        Me.spanelFront.Name = "spanelFront"
        Me.spanelFront.Size = New System.Drawing.Size(496, 302)
        Me.spanelFront.TabIndex = 0
        Me.spanelFront.Tag = "Front side"
        '
        'spanelBack
        '
        Me.spanelBack.BackColor = System.Drawing.Color.White
        Me.spanelBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.spanelBack.BorderColor = System.Drawing.Color.White
        Me.spanelBack.Edge = 26
        Me.spanelBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spanelBack.Location = New System.Drawing.Point(10, 10)
        Me.spanelBack.Name = "spanelBack"
        Me.spanelBack.Size = New System.Drawing.Size(470, 275)
        Me.spanelBack.TabIndex = 1
        Me.spanelBack.Tag = "Back side"
        '
        'frmMainID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.ClientSize = New System.Drawing.Size(1046, 681)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMainID"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Card desgner"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.menuMain.ResumeLayout(False)
        Me.menuMain.PerformLayout()
        Me.tabControlCard.ResumeLayout(False)
        Me.tabFront.ResumeLayout(False)
        Me.tabBack.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.toolstripControl.ResumeLayout(False)
        Me.toolstripControl.PerformLayout()
        Me.toolstripAddItems.ResumeLayout(False)
        Me.toolstripAddItems.PerformLayout()
        Me.toolstripImage.ResumeLayout(False)
        Me.toolstripImage.PerformLayout()
        Me.ToolStripBasic.ResumeLayout(False)
        Me.ToolStripBasic.PerformLayout()
        Me.toolstripDateFormat.ResumeLayout(False)
        Me.toolstripDateFormat.PerformLayout()
        Me.toolstripFont.ResumeLayout(False)
        Me.toolstripFont.PerformLayout()
        Me.toolstripPrinter.ResumeLayout(False)
        Me.toolstripPrinter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
