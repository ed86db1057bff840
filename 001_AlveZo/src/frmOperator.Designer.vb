<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOperator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOperator))
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.chkHardware = New System.Windows.Forms.CheckBox()
        Me.chkUser = New System.Windows.Forms.CheckBox()
        Me.chkOperator = New System.Windows.Forms.CheckBox()
        Me.chkReport = New System.Windows.Forms.CheckBox()
        Me.chkAttendance = New System.Windows.Forms.CheckBox()
        Me.chkAttendanceReport = New System.Windows.Forms.CheckBox()
        Me.chkEvents = New System.Windows.Forms.CheckBox()
        Me.chkOnlineControl = New System.Windows.Forms.CheckBox()
        Me.gbAuthorisation = New System.Windows.Forms.GroupBox()
        Me.cboxAccesEventDetails = New System.Windows.Forms.CheckBox()
        Me.chkFireControl = New System.Windows.Forms.CheckBox()
        Me.chkMapManagement = New System.Windows.Forms.CheckBox()
        Me.chkProgram = New System.Windows.Forms.CheckBox()
        Me.chkWebReport = New System.Windows.Forms.CheckBox()
        Me.txtPasswordConfirm = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tabOperator = New System.Windows.Forms.TabControl()
        Me.tabAuthorisation = New System.Windows.Forms.TabPage()
        Me.tabHide = New System.Windows.Forms.TabPage()
        Me.tvHide = New System.Windows.Forms.TreeView()
        Me.tabControl = New System.Windows.Forms.TabPage()
        Me.tvControl = New System.Windows.Forms.TreeView()
        Me.tabEventsWindow = New System.Windows.Forms.TabPage()
        Me.gbEventsWindow = New System.Windows.Forms.GroupBox()
        Me.lblEventsWindow = New System.Windows.Forms.Label()
        Me.chkDevice = New System.Windows.Forms.CheckBox()
        Me.chkCamera = New System.Windows.Forms.CheckBox()
        Me.chkKey = New System.Windows.Forms.CheckBox()
        Me.chkEvent = New System.Windows.Forms.CheckBox()
        Me.chkUserC = New System.Windows.Forms.CheckBox()
        Me.tabHideMaps = New System.Windows.Forms.TabPage()
        Me.tvMaps = New System.Windows.Forms.TreeView()
        Me.tabAccessEventDetails = New System.Windows.Forms.TabPage()
        Me.gbAccessEventDetails = New System.Windows.Forms.GroupBox()
        Me.gbEventDetails = New System.Windows.Forms.GroupBox()
        Me.lblID = New System.Windows.Forms.CheckBox()
        Me.btnCheckAllEventDetails = New System.Windows.Forms.Button()
        Me.btnClearAllEventDetails = New System.Windows.Forms.Button()
        Me.lblEvent = New System.Windows.Forms.CheckBox()
        Me.lblReader = New System.Windows.Forms.CheckBox()
        Me.lblDoor = New System.Windows.Forms.CheckBox()
        Me.lblControler = New System.Windows.Forms.CheckBox()
        Me.lblPortal = New System.Windows.Forms.CheckBox()
        Me.lblTime = New System.Windows.Forms.CheckBox()
        Me.gbUserDetails = New System.Windows.Forms.GroupBox()
        Me.btnClearAllUserDetails = New System.Windows.Forms.Button()
        Me.btnCheckAllUserDetails = New System.Windows.Forms.Button()
        Me.cboxUserImage = New System.Windows.Forms.CheckBox()
        Me.cboxSingleEntry = New System.Windows.Forms.CheckBox()
        Me.lblDetail5 = New System.Windows.Forms.CheckBox()
        Me.cbAPB = New System.Windows.Forms.CheckBox()
        Me.lblDetail4 = New System.Windows.Forms.CheckBox()
        Me.lblUserName = New System.Windows.Forms.CheckBox()
        Me.lblDetail3 = New System.Windows.Forms.CheckBox()
        Me.lblAL = New System.Windows.Forms.CheckBox()
        Me.lblDetail2 = New System.Windows.Forms.CheckBox()
        Me.lblDepartment = New System.Windows.Forms.CheckBox()
        Me.lblDetail1 = New System.Windows.Forms.CheckBox()
        Me.lblWorkgroup = New System.Windows.Forms.CheckBox()
        Me.lblHomeAddress = New System.Windows.Forms.CheckBox()
        Me.lblValFrom = New System.Windows.Forms.CheckBox()
        Me.lblPrivateMobile = New System.Windows.Forms.CheckBox()
        Me.lblValTo = New System.Windows.Forms.CheckBox()
        Me.lblHomePhone = New System.Windows.Forms.CheckBox()
        Me.lblEmployeeID = New System.Windows.Forms.CheckBox()
        Me.lblPersonalEmail = New System.Windows.Forms.CheckBox()
        Me.lblJobTitle = New System.Windows.Forms.CheckBox()
        Me.lblBlood = New System.Windows.Forms.CheckBox()
        Me.lblWorkPhone = New System.Windows.Forms.CheckBox()
        Me.lblWorkAddress = New System.Windows.Forms.CheckBox()
        Me.lblWorkemail = New System.Windows.Forms.CheckBox()
        Me.lblWorkMobile = New System.Windows.Forms.CheckBox()
        Me.lblWorkFax = New System.Windows.Forms.CheckBox()
        Me.tabHideCameras = New System.Windows.Forms.TabPage()
        Me.tvHideCameras = New System.Windows.Forms.TreeView()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPasswordManual = New System.Windows.Forms.Label()
        Me.btnHide = New System.Windows.Forms.Button()
        Me.lblWebLanguage = New System.Windows.Forms.Label()
        Me.comboWebLanguage = New System.Windows.Forms.ComboBox()
        Me.gbAuthorisation.SuspendLayout()
        Me.tabOperator.SuspendLayout()
        Me.tabAuthorisation.SuspendLayout()
        Me.tabHide.SuspendLayout()
        Me.tabControl.SuspendLayout()
        Me.tabEventsWindow.SuspendLayout()
        Me.gbEventsWindow.SuspendLayout()
        Me.tabHideMaps.SuspendLayout()
        Me.tabAccessEventDetails.SuspendLayout()
        Me.gbAccessEventDetails.SuspendLayout()
        Me.gbEventDetails.SuspendLayout()
        Me.gbUserDetails.SuspendLayout()
        Me.tabHideCameras.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnChange
        '
        Me.btnChange.AutoSize = True
        Me.btnChange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChange.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChange.FlatAppearance.BorderSize = 0
        Me.btnChange.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnChange.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(632, 4)
        Me.btnChange.Margin = New System.Windows.Forms.Padding(4)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(84, 26)
        Me.btnChange.TabIndex = 5
        Me.btnChange.Text = "btnChange"
        Me.btnChange.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.AutoSize = True
        Me.btnNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNew.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNew.FlatAppearance.BorderSize = 0
        Me.btnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNew.Location = New System.Drawing.Point(632, 54)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(84, 26)
        Me.btnNew.TabIndex = 4
        Me.btnNew.Text = "btnNew"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'txtName
        '
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtName.Location = New System.Drawing.Point(123, 4)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(501, 22)
        Me.txtName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 59)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Label2"
        '
        'txtPassword
        '
        Me.txtPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtPassword.Location = New System.Drawing.Point(123, 54)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPassword.MaxLength = 32
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(501, 22)
        Me.txtPassword.TabIndex = 1
        '
        'chkHardware
        '
        Me.chkHardware.AutoSize = True
        Me.chkHardware.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHardware.Location = New System.Drawing.Point(15, 23)
        Me.chkHardware.Margin = New System.Windows.Forms.Padding(4)
        Me.chkHardware.Name = "chkHardware"
        Me.chkHardware.Size = New System.Drawing.Size(117, 20)
        Me.chkHardware.TabIndex = 0
        Me.chkHardware.Tag = "1"
        Me.chkHardware.Text = "chkHardware"
        Me.chkHardware.UseVisualStyleBackColor = True
        '
        'chkUser
        '
        Me.chkUser.AutoSize = True
        Me.chkUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUser.Location = New System.Drawing.Point(15, 53)
        Me.chkUser.Margin = New System.Windows.Forms.Padding(4)
        Me.chkUser.Name = "chkUser"
        Me.chkUser.Size = New System.Drawing.Size(83, 20)
        Me.chkUser.TabIndex = 1
        Me.chkUser.Tag = "2"
        Me.chkUser.Text = "chkUser"
        Me.chkUser.UseVisualStyleBackColor = True
        '
        'chkOperator
        '
        Me.chkOperator.AutoSize = True
        Me.chkOperator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOperator.Location = New System.Drawing.Point(15, 82)
        Me.chkOperator.Margin = New System.Windows.Forms.Padding(4)
        Me.chkOperator.Name = "chkOperator"
        Me.chkOperator.Size = New System.Drawing.Size(111, 20)
        Me.chkOperator.TabIndex = 2
        Me.chkOperator.Tag = "3"
        Me.chkOperator.Text = "chkOperator"
        Me.chkOperator.UseVisualStyleBackColor = True
        '
        'chkReport
        '
        Me.chkReport.AutoSize = True
        Me.chkReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReport.Location = New System.Drawing.Point(15, 112)
        Me.chkReport.Margin = New System.Windows.Forms.Padding(4)
        Me.chkReport.Name = "chkReport"
        Me.chkReport.Size = New System.Drawing.Size(97, 20)
        Me.chkReport.TabIndex = 3
        Me.chkReport.Tag = "4"
        Me.chkReport.Text = "chkReport"
        Me.chkReport.UseVisualStyleBackColor = True
        '
        'chkAttendance
        '
        Me.chkAttendance.AutoSize = True
        Me.chkAttendance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAttendance.Location = New System.Drawing.Point(15, 195)
        Me.chkAttendance.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAttendance.Name = "chkAttendance"
        Me.chkAttendance.Size = New System.Drawing.Size(128, 20)
        Me.chkAttendance.TabIndex = 4
        Me.chkAttendance.Tag = "6"
        Me.chkAttendance.Text = "chkAttendance"
        Me.chkAttendance.UseVisualStyleBackColor = True
        '
        'chkAttendanceReport
        '
        Me.chkAttendanceReport.AutoSize = True
        Me.chkAttendanceReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAttendanceReport.Location = New System.Drawing.Point(15, 223)
        Me.chkAttendanceReport.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAttendanceReport.Name = "chkAttendanceReport"
        Me.chkAttendanceReport.Size = New System.Drawing.Size(175, 20)
        Me.chkAttendanceReport.TabIndex = 5
        Me.chkAttendanceReport.Tag = "5"
        Me.chkAttendanceReport.Text = "chkAttendanceReport"
        Me.chkAttendanceReport.UseVisualStyleBackColor = True
        '
        'chkEvents
        '
        Me.chkEvents.AutoSize = True
        Me.chkEvents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEvents.Location = New System.Drawing.Point(356, 23)
        Me.chkEvents.Margin = New System.Windows.Forms.Padding(4)
        Me.chkEvents.Name = "chkEvents"
        Me.chkEvents.Size = New System.Drawing.Size(97, 20)
        Me.chkEvents.TabIndex = 6
        Me.chkEvents.Tag = "7"
        Me.chkEvents.Text = "chkEvents"
        Me.chkEvents.UseVisualStyleBackColor = True
        Me.chkEvents.Visible = False
        '
        'chkOnlineControl
        '
        Me.chkOnlineControl.AutoSize = True
        Me.chkOnlineControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOnlineControl.Location = New System.Drawing.Point(15, 167)
        Me.chkOnlineControl.Margin = New System.Windows.Forms.Padding(4)
        Me.chkOnlineControl.Name = "chkOnlineControl"
        Me.chkOnlineControl.Size = New System.Drawing.Size(143, 20)
        Me.chkOnlineControl.TabIndex = 8
        Me.chkOnlineControl.Tag = "8"
        Me.chkOnlineControl.Text = "chkOnlineControl"
        Me.chkOnlineControl.UseVisualStyleBackColor = True
        '
        'gbAuthorisation
        '
        Me.gbAuthorisation.BackColor = System.Drawing.SystemColors.Control
        Me.gbAuthorisation.Controls.Add(Me.cboxAccesEventDetails)
        Me.gbAuthorisation.Controls.Add(Me.chkFireControl)
        Me.gbAuthorisation.Controls.Add(Me.chkMapManagement)
        Me.gbAuthorisation.Controls.Add(Me.chkProgram)
        Me.gbAuthorisation.Controls.Add(Me.chkWebReport)
        Me.gbAuthorisation.Controls.Add(Me.chkHardware)
        Me.gbAuthorisation.Controls.Add(Me.chkOnlineControl)
        Me.gbAuthorisation.Controls.Add(Me.chkUser)
        Me.gbAuthorisation.Controls.Add(Me.chkOperator)
        Me.gbAuthorisation.Controls.Add(Me.chkEvents)
        Me.gbAuthorisation.Controls.Add(Me.chkReport)
        Me.gbAuthorisation.Controls.Add(Me.chkAttendanceReport)
        Me.gbAuthorisation.Controls.Add(Me.chkAttendance)
        Me.gbAuthorisation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAuthorisation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.gbAuthorisation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbAuthorisation.Location = New System.Drawing.Point(3, 3)
        Me.gbAuthorisation.Margin = New System.Windows.Forms.Padding(4)
        Me.gbAuthorisation.Name = "gbAuthorisation"
        Me.gbAuthorisation.Padding = New System.Windows.Forms.Padding(4)
        Me.gbAuthorisation.Size = New System.Drawing.Size(700, 340)
        Me.gbAuthorisation.TabIndex = 3
        Me.gbAuthorisation.TabStop = False
        Me.gbAuthorisation.Tag = ""
        '
        'cboxAccesEventDetails
        '
        Me.cboxAccesEventDetails.AutoSize = True
        Me.cboxAccesEventDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboxAccesEventDetails.Location = New System.Drawing.Point(356, 82)
        Me.cboxAccesEventDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.cboxAccesEventDetails.Name = "cboxAccesEventDetails"
        Me.cboxAccesEventDetails.Size = New System.Drawing.Size(190, 20)
        Me.cboxAccesEventDetails.TabIndex = 13
        Me.cboxAccesEventDetails.Tag = "13"
        Me.cboxAccesEventDetails.Text = "cboxAccesEventDetails"
        Me.cboxAccesEventDetails.UseVisualStyleBackColor = True
        '
        'chkFireControl
        '
        Me.chkFireControl.AutoSize = True
        Me.chkFireControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFireControl.Location = New System.Drawing.Point(356, 53)
        Me.chkFireControl.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFireControl.Name = "chkFireControl"
        Me.chkFireControl.Size = New System.Drawing.Size(126, 20)
        Me.chkFireControl.TabIndex = 12
        Me.chkFireControl.Tag = "9"
        Me.chkFireControl.Text = "chkFireControl"
        Me.chkFireControl.UseVisualStyleBackColor = True
        '
        'chkMapManagement
        '
        Me.chkMapManagement.AutoSize = True
        Me.chkMapManagement.Location = New System.Drawing.Point(15, 278)
        Me.chkMapManagement.Name = "chkMapManagement"
        Me.chkMapManagement.Size = New System.Drawing.Size(169, 20)
        Me.chkMapManagement.TabIndex = 11
        Me.chkMapManagement.Tag = "12"
        Me.chkMapManagement.Text = "chkMapManagement"
        Me.chkMapManagement.UseVisualStyleBackColor = True
        '
        'chkProgram
        '
        Me.chkProgram.AutoSize = True
        Me.chkProgram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProgram.Location = New System.Drawing.Point(15, 139)
        Me.chkProgram.Margin = New System.Windows.Forms.Padding(4)
        Me.chkProgram.Name = "chkProgram"
        Me.chkProgram.Size = New System.Drawing.Size(109, 20)
        Me.chkProgram.TabIndex = 10
        Me.chkProgram.Tag = "11"
        Me.chkProgram.Text = "chkProgram"
        Me.chkProgram.UseVisualStyleBackColor = True
        '
        'chkWebReport
        '
        Me.chkWebReport.AutoSize = True
        Me.chkWebReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWebReport.Location = New System.Drawing.Point(15, 251)
        Me.chkWebReport.Margin = New System.Windows.Forms.Padding(4)
        Me.chkWebReport.Name = "chkWebReport"
        Me.chkWebReport.Size = New System.Drawing.Size(129, 20)
        Me.chkWebReport.TabIndex = 9
        Me.chkWebReport.Tag = "10"
        Me.chkWebReport.Text = "chkWebReport"
        Me.chkWebReport.UseVisualStyleBackColor = True
        '
        'txtPasswordConfirm
        '
        Me.txtPasswordConfirm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPasswordConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtPasswordConfirm.Location = New System.Drawing.Point(123, 88)
        Me.txtPasswordConfirm.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPasswordConfirm.MaxLength = 32
        Me.txtPasswordConfirm.Name = "txtPasswordConfirm"
        Me.txtPasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordConfirm.Size = New System.Drawing.Size(501, 22)
        Me.txtPasswordConfirm.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 91)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Label3"
        '
        'tabOperator
        '
        Me.tabOperator.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TableLayoutPanel1.SetColumnSpan(Me.tabOperator, 3)
        Me.tabOperator.Controls.Add(Me.tabAuthorisation)
        Me.tabOperator.Controls.Add(Me.tabHide)
        Me.tabOperator.Controls.Add(Me.tabControl)
        Me.tabOperator.Controls.Add(Me.tabEventsWindow)
        Me.tabOperator.Controls.Add(Me.tabHideMaps)
        Me.tabOperator.Controls.Add(Me.tabAccessEventDetails)
        Me.tabOperator.Controls.Add(Me.tabHideCameras)
        Me.tabOperator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabOperator.Location = New System.Drawing.Point(3, 165)
        Me.tabOperator.Multiline = True
        Me.tabOperator.Name = "tabOperator"
        Me.tabOperator.SelectedIndex = 0
        Me.tabOperator.Size = New System.Drawing.Size(714, 405)
        Me.tabOperator.TabIndex = 44
        '
        'tabAuthorisation
        '
        Me.tabAuthorisation.Controls.Add(Me.gbAuthorisation)
        Me.tabAuthorisation.Location = New System.Drawing.Point(4, 55)
        Me.tabAuthorisation.Name = "tabAuthorisation"
        Me.tabAuthorisation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAuthorisation.Size = New System.Drawing.Size(706, 346)
        Me.tabAuthorisation.TabIndex = 0
        Me.tabAuthorisation.Text = "tabAuthorisation"
        Me.tabAuthorisation.UseVisualStyleBackColor = True
        '
        'tabHide
        '
        Me.tabHide.Controls.Add(Me.tvHide)
        Me.tabHide.Location = New System.Drawing.Point(4, 55)
        Me.tabHide.Name = "tabHide"
        Me.tabHide.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHide.Size = New System.Drawing.Size(706, 352)
        Me.tabHide.TabIndex = 1
        Me.tabHide.Text = "tabHide"
        Me.tabHide.UseVisualStyleBackColor = True
        '
        'tvHide
        '
        Me.tvHide.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvHide.CheckBoxes = True
        Me.tvHide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvHide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tvHide.Location = New System.Drawing.Point(3, 3)
        Me.tvHide.Name = "tvHide"
        Me.tvHide.Size = New System.Drawing.Size(700, 346)
        Me.tvHide.TabIndex = 0
        Me.tvHide.Tag = "0"
        '
        'tabControl
        '
        Me.tabControl.Controls.Add(Me.tvControl)
        Me.tabControl.Location = New System.Drawing.Point(4, 55)
        Me.tabControl.Name = "tabControl"
        Me.tabControl.Padding = New System.Windows.Forms.Padding(3)
        Me.tabControl.Size = New System.Drawing.Size(706, 352)
        Me.tabControl.TabIndex = 2
        Me.tabControl.Text = "tabControl"
        Me.tabControl.UseVisualStyleBackColor = True
        '
        'tvControl
        '
        Me.tvControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvControl.CheckBoxes = True
        Me.tvControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tvControl.Location = New System.Drawing.Point(3, 3)
        Me.tvControl.Name = "tvControl"
        Me.tvControl.Size = New System.Drawing.Size(700, 346)
        Me.tvControl.TabIndex = 0
        Me.tvControl.Tag = "1"
        '
        'tabEventsWindow
        '
        Me.tabEventsWindow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabEventsWindow.Controls.Add(Me.gbEventsWindow)
        Me.tabEventsWindow.Location = New System.Drawing.Point(4, 55)
        Me.tabEventsWindow.Name = "tabEventsWindow"
        Me.tabEventsWindow.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEventsWindow.Size = New System.Drawing.Size(706, 352)
        Me.tabEventsWindow.TabIndex = 3
        Me.tabEventsWindow.Text = "tabEventsWindow"
        Me.tabEventsWindow.UseVisualStyleBackColor = True
        '
        'gbEventsWindow
        '
        Me.gbEventsWindow.Controls.Add(Me.lblEventsWindow)
        Me.gbEventsWindow.Controls.Add(Me.chkDevice)
        Me.gbEventsWindow.Controls.Add(Me.chkCamera)
        Me.gbEventsWindow.Controls.Add(Me.chkKey)
        Me.gbEventsWindow.Controls.Add(Me.chkEvent)
        Me.gbEventsWindow.Controls.Add(Me.chkUserC)
        Me.gbEventsWindow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbEventsWindow.Location = New System.Drawing.Point(3, 3)
        Me.gbEventsWindow.Name = "gbEventsWindow"
        Me.gbEventsWindow.Size = New System.Drawing.Size(698, 344)
        Me.gbEventsWindow.TabIndex = 11
        Me.gbEventsWindow.TabStop = False
        '
        'lblEventsWindow
        '
        Me.lblEventsWindow.AutoSize = True
        Me.lblEventsWindow.Location = New System.Drawing.Point(6, 18)
        Me.lblEventsWindow.Name = "lblEventsWindow"
        Me.lblEventsWindow.Size = New System.Drawing.Size(110, 16)
        Me.lblEventsWindow.TabIndex = 10
        Me.lblEventsWindow.Text = "lblEventsWindow"
        '
        'chkDevice
        '
        Me.chkDevice.AutoSize = True
        Me.chkDevice.Checked = True
        Me.chkDevice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDevice.Location = New System.Drawing.Point(9, 44)
        Me.chkDevice.Name = "chkDevice"
        Me.chkDevice.Size = New System.Drawing.Size(90, 20)
        Me.chkDevice.TabIndex = 0
        Me.chkDevice.Tag = "40"
        Me.chkDevice.Text = "chkDevice"
        Me.chkDevice.UseVisualStyleBackColor = True
        '
        'chkCamera
        '
        Me.chkCamera.AutoSize = True
        Me.chkCamera.Checked = True
        Me.chkCamera.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCamera.Location = New System.Drawing.Point(9, 148)
        Me.chkCamera.Name = "chkCamera"
        Me.chkCamera.Size = New System.Drawing.Size(95, 20)
        Me.chkCamera.TabIndex = 7
        Me.chkCamera.Tag = "47"
        Me.chkCamera.Text = "chkCamera"
        Me.chkCamera.UseVisualStyleBackColor = True
        '
        'chkKey
        '
        Me.chkKey.AutoSize = True
        Me.chkKey.Checked = True
        Me.chkKey.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKey.Location = New System.Drawing.Point(9, 122)
        Me.chkKey.Name = "chkKey"
        Me.chkKey.Size = New System.Drawing.Size(70, 20)
        Me.chkKey.TabIndex = 6
        Me.chkKey.Tag = "46"
        Me.chkKey.Text = "chkKey"
        Me.chkKey.UseVisualStyleBackColor = True
        '
        'chkEvent
        '
        Me.chkEvent.AutoSize = True
        Me.chkEvent.Checked = True
        Me.chkEvent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEvent.Location = New System.Drawing.Point(9, 70)
        Me.chkEvent.Name = "chkEvent"
        Me.chkEvent.Size = New System.Drawing.Size(81, 20)
        Me.chkEvent.TabIndex = 4
        Me.chkEvent.Tag = "44"
        Me.chkEvent.Text = "chkEvent"
        Me.chkEvent.UseVisualStyleBackColor = True
        '
        'chkUserC
        '
        Me.chkUserC.AutoSize = True
        Me.chkUserC.Checked = True
        Me.chkUserC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUserC.Location = New System.Drawing.Point(9, 96)
        Me.chkUserC.Name = "chkUserC"
        Me.chkUserC.Size = New System.Drawing.Size(85, 20)
        Me.chkUserC.TabIndex = 5
        Me.chkUserC.Tag = "45"
        Me.chkUserC.Text = "chkUserC"
        Me.chkUserC.UseVisualStyleBackColor = True
        '
        'tabHideMaps
        '
        Me.tabHideMaps.Controls.Add(Me.tvMaps)
        Me.tabHideMaps.Location = New System.Drawing.Point(4, 55)
        Me.tabHideMaps.Name = "tabHideMaps"
        Me.tabHideMaps.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHideMaps.Size = New System.Drawing.Size(706, 352)
        Me.tabHideMaps.TabIndex = 4
        Me.tabHideMaps.Text = "tabHideMaps"
        Me.tabHideMaps.UseVisualStyleBackColor = True
        '
        'tvMaps
        '
        Me.tvMaps.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvMaps.CheckBoxes = True
        Me.tvMaps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvMaps.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tvMaps.Location = New System.Drawing.Point(3, 3)
        Me.tvMaps.Name = "tvMaps"
        Me.tvMaps.Size = New System.Drawing.Size(700, 346)
        Me.tvMaps.TabIndex = 0
        Me.tvMaps.Tag = "2"
        '
        'tabAccessEventDetails
        '
        Me.tabAccessEventDetails.Controls.Add(Me.gbAccessEventDetails)
        Me.tabAccessEventDetails.Location = New System.Drawing.Point(4, 55)
        Me.tabAccessEventDetails.Name = "tabAccessEventDetails"
        Me.tabAccessEventDetails.Size = New System.Drawing.Size(706, 352)
        Me.tabAccessEventDetails.TabIndex = 5
        Me.tabAccessEventDetails.Text = "tabAccessEventDetails"
        Me.tabAccessEventDetails.UseVisualStyleBackColor = True
        '
        'gbAccessEventDetails
        '
        Me.gbAccessEventDetails.BackColor = System.Drawing.SystemColors.Control
        Me.gbAccessEventDetails.Controls.Add(Me.gbEventDetails)
        Me.gbAccessEventDetails.Controls.Add(Me.gbUserDetails)
        Me.gbAccessEventDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAccessEventDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbAccessEventDetails.Location = New System.Drawing.Point(0, 0)
        Me.gbAccessEventDetails.Name = "gbAccessEventDetails"
        Me.gbAccessEventDetails.Size = New System.Drawing.Size(706, 352)
        Me.gbAccessEventDetails.TabIndex = 0
        Me.gbAccessEventDetails.TabStop = False
        Me.gbAccessEventDetails.Text = "gbAccessEventDetails"
        '
        'gbEventDetails
        '
        Me.gbEventDetails.BackColor = System.Drawing.SystemColors.Control
        Me.gbEventDetails.Controls.Add(Me.lblID)
        Me.gbEventDetails.Controls.Add(Me.btnCheckAllEventDetails)
        Me.gbEventDetails.Controls.Add(Me.btnClearAllEventDetails)
        Me.gbEventDetails.Controls.Add(Me.lblEvent)
        Me.gbEventDetails.Controls.Add(Me.lblReader)
        Me.gbEventDetails.Controls.Add(Me.lblDoor)
        Me.gbEventDetails.Controls.Add(Me.lblControler)
        Me.gbEventDetails.Controls.Add(Me.lblPortal)
        Me.gbEventDetails.Controls.Add(Me.lblTime)
        Me.gbEventDetails.Dock = System.Windows.Forms.DockStyle.Right
        Me.gbEventDetails.Location = New System.Drawing.Point(494, 18)
        Me.gbEventDetails.Name = "gbEventDetails"
        Me.gbEventDetails.Size = New System.Drawing.Size(209, 331)
        Me.gbEventDetails.TabIndex = 162
        Me.gbEventDetails.TabStop = False
        Me.gbEventDetails.Text = "gbEventDetails"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(9, 24)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(53, 20)
        Me.lblID.TabIndex = 164
        Me.lblID.Tag = "106"
        Me.lblID.Text = "lblID"
        Me.lblID.UseVisualStyleBackColor = True
        '
        'btnCheckAllEventDetails
        '
        Me.btnCheckAllEventDetails.Location = New System.Drawing.Point(2, 193)
        Me.btnCheckAllEventDetails.Name = "btnCheckAllEventDetails"
        Me.btnCheckAllEventDetails.Size = New System.Drawing.Size(153, 32)
        Me.btnCheckAllEventDetails.TabIndex = 163
        Me.btnCheckAllEventDetails.Text = "btnCheckAllEventDetails"
        Me.btnCheckAllEventDetails.UseVisualStyleBackColor = True
        '
        'btnClearAllEventDetails
        '
        Me.btnClearAllEventDetails.Location = New System.Drawing.Point(3, 231)
        Me.btnClearAllEventDetails.Name = "btnClearAllEventDetails"
        Me.btnClearAllEventDetails.Size = New System.Drawing.Size(153, 32)
        Me.btnClearAllEventDetails.TabIndex = 162
        Me.btnClearAllEventDetails.Text = "btnClearAllEventDetails"
        Me.btnClearAllEventDetails.UseVisualStyleBackColor = True
        '
        'lblEvent
        '
        Me.lblEvent.AutoSize = True
        Me.lblEvent.Location = New System.Drawing.Point(9, 144)
        Me.lblEvent.Name = "lblEvent"
        Me.lblEvent.Size = New System.Drawing.Size(74, 20)
        Me.lblEvent.TabIndex = 5
        Me.lblEvent.Tag = "105"
        Me.lblEvent.Text = "lblEvent"
        Me.lblEvent.UseVisualStyleBackColor = True
        '
        'lblReader
        '
        Me.lblReader.AutoSize = True
        Me.lblReader.Location = New System.Drawing.Point(9, 124)
        Me.lblReader.Name = "lblReader"
        Me.lblReader.Size = New System.Drawing.Size(86, 20)
        Me.lblReader.TabIndex = 4
        Me.lblReader.Tag = "104"
        Me.lblReader.Text = "lblReader"
        Me.lblReader.UseVisualStyleBackColor = True
        '
        'lblDoor
        '
        Me.lblDoor.AutoSize = True
        Me.lblDoor.Location = New System.Drawing.Point(9, 104)
        Me.lblDoor.Name = "lblDoor"
        Me.lblDoor.Size = New System.Drawing.Size(70, 20)
        Me.lblDoor.TabIndex = 3
        Me.lblDoor.Tag = "103"
        Me.lblDoor.Text = "lblDoor"
        Me.lblDoor.UseVisualStyleBackColor = True
        '
        'lblControler
        '
        Me.lblControler.AutoSize = True
        Me.lblControler.Location = New System.Drawing.Point(9, 84)
        Me.lblControler.Name = "lblControler"
        Me.lblControler.Size = New System.Drawing.Size(94, 20)
        Me.lblControler.TabIndex = 2
        Me.lblControler.Tag = "102"
        Me.lblControler.Text = "lblControler"
        Me.lblControler.UseVisualStyleBackColor = True
        '
        'lblPortal
        '
        Me.lblPortal.AutoSize = True
        Me.lblPortal.Location = New System.Drawing.Point(9, 64)
        Me.lblPortal.Name = "lblPortal"
        Me.lblPortal.Size = New System.Drawing.Size(75, 20)
        Me.lblPortal.TabIndex = 1
        Me.lblPortal.Tag = "101"
        Me.lblPortal.Text = "lblPortal"
        Me.lblPortal.UseVisualStyleBackColor = True
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(9, 44)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(71, 20)
        Me.lblTime.TabIndex = 0
        Me.lblTime.Tag = "100"
        Me.lblTime.Text = "lblTime"
        Me.lblTime.UseVisualStyleBackColor = True
        '
        'gbUserDetails
        '
        Me.gbUserDetails.BackColor = System.Drawing.SystemColors.Control
        Me.gbUserDetails.Controls.Add(Me.btnClearAllUserDetails)
        Me.gbUserDetails.Controls.Add(Me.btnCheckAllUserDetails)
        Me.gbUserDetails.Controls.Add(Me.cboxUserImage)
        Me.gbUserDetails.Controls.Add(Me.cboxSingleEntry)
        Me.gbUserDetails.Controls.Add(Me.lblDetail5)
        Me.gbUserDetails.Controls.Add(Me.cbAPB)
        Me.gbUserDetails.Controls.Add(Me.lblDetail4)
        Me.gbUserDetails.Controls.Add(Me.lblUserName)
        Me.gbUserDetails.Controls.Add(Me.lblDetail3)
        Me.gbUserDetails.Controls.Add(Me.lblAL)
        Me.gbUserDetails.Controls.Add(Me.lblDetail2)
        Me.gbUserDetails.Controls.Add(Me.lblDepartment)
        Me.gbUserDetails.Controls.Add(Me.lblDetail1)
        Me.gbUserDetails.Controls.Add(Me.lblWorkgroup)
        Me.gbUserDetails.Controls.Add(Me.lblHomeAddress)
        Me.gbUserDetails.Controls.Add(Me.lblValFrom)
        Me.gbUserDetails.Controls.Add(Me.lblPrivateMobile)
        Me.gbUserDetails.Controls.Add(Me.lblValTo)
        Me.gbUserDetails.Controls.Add(Me.lblHomePhone)
        Me.gbUserDetails.Controls.Add(Me.lblEmployeeID)
        Me.gbUserDetails.Controls.Add(Me.lblPersonalEmail)
        Me.gbUserDetails.Controls.Add(Me.lblJobTitle)
        Me.gbUserDetails.Controls.Add(Me.lblBlood)
        Me.gbUserDetails.Controls.Add(Me.lblWorkPhone)
        Me.gbUserDetails.Controls.Add(Me.lblWorkAddress)
        Me.gbUserDetails.Controls.Add(Me.lblWorkemail)
        Me.gbUserDetails.Controls.Add(Me.lblWorkMobile)
        Me.gbUserDetails.Controls.Add(Me.lblWorkFax)
        Me.gbUserDetails.Dock = System.Windows.Forms.DockStyle.Left
        Me.gbUserDetails.Location = New System.Drawing.Point(3, 18)
        Me.gbUserDetails.Name = "gbUserDetails"
        Me.gbUserDetails.Size = New System.Drawing.Size(485, 331)
        Me.gbUserDetails.TabIndex = 161
        Me.gbUserDetails.TabStop = False
        Me.gbUserDetails.Text = "gbUserDetails"
        '
        'btnClearAllUserDetails
        '
        Me.btnClearAllUserDetails.Location = New System.Drawing.Point(281, 299)
        Me.btnClearAllUserDetails.Name = "btnClearAllUserDetails"
        Me.btnClearAllUserDetails.Size = New System.Drawing.Size(153, 32)
        Me.btnClearAllUserDetails.TabIndex = 162
        Me.btnClearAllUserDetails.Text = "btnClearAllUserDetails"
        Me.btnClearAllUserDetails.UseVisualStyleBackColor = True
        '
        'btnCheckAllUserDetails
        '
        Me.btnCheckAllUserDetails.Location = New System.Drawing.Point(67, 299)
        Me.btnCheckAllUserDetails.Name = "btnCheckAllUserDetails"
        Me.btnCheckAllUserDetails.Size = New System.Drawing.Size(153, 32)
        Me.btnCheckAllUserDetails.TabIndex = 161
        Me.btnCheckAllUserDetails.Text = "btnCheckAllUserDetails"
        Me.btnCheckAllUserDetails.UseVisualStyleBackColor = True
        '
        'cboxUserImage
        '
        Me.cboxUserImage.AutoSize = True
        Me.cboxUserImage.Location = New System.Drawing.Point(8, 24)
        Me.cboxUserImage.Name = "cboxUserImage"
        Me.cboxUserImage.Size = New System.Drawing.Size(122, 20)
        Me.cboxUserImage.TabIndex = 160
        Me.cboxUserImage.Tag = "1"
        Me.cboxUserImage.Text = "cboxUserImage"
        Me.cboxUserImage.UseVisualStyleBackColor = True
        '
        'cboxSingleEntry
        '
        Me.cboxSingleEntry.AutoSize = True
        Me.cboxSingleEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboxSingleEntry.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboxSingleEntry.Location = New System.Drawing.Point(8, 184)
        Me.cboxSingleEntry.Margin = New System.Windows.Forms.Padding(0)
        Me.cboxSingleEntry.Name = "cboxSingleEntry"
        Me.cboxSingleEntry.Size = New System.Drawing.Size(123, 20)
        Me.cboxSingleEntry.TabIndex = 114
        Me.cboxSingleEntry.Tag = "9"
        Me.cboxSingleEntry.Text = "cboxSingleEntry"
        Me.cboxSingleEntry.UseVisualStyleBackColor = True
        '
        'lblDetail5
        '
        Me.lblDetail5.AutoSize = True
        Me.lblDetail5.Location = New System.Drawing.Point(281, 264)
        Me.lblDetail5.Name = "lblDetail5"
        Me.lblDetail5.Size = New System.Drawing.Size(82, 20)
        Me.lblDetail5.TabIndex = 159
        Me.lblDetail5.Tag = "26"
        Me.lblDetail5.Text = "lblDetail5"
        Me.lblDetail5.UseVisualStyleBackColor = True
        '
        'cbAPB
        '
        Me.cbAPB.AutoSize = True
        Me.cbAPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbAPB.Location = New System.Drawing.Point(8, 164)
        Me.cbAPB.Margin = New System.Windows.Forms.Padding(0)
        Me.cbAPB.Name = "cbAPB"
        Me.cbAPB.Size = New System.Drawing.Size(68, 20)
        Me.cbAPB.TabIndex = 113
        Me.cbAPB.Tag = "8"
        Me.cbAPB.Text = "cbAPB"
        Me.cbAPB.UseVisualStyleBackColor = True
        '
        'lblDetail4
        '
        Me.lblDetail4.AutoSize = True
        Me.lblDetail4.Location = New System.Drawing.Point(281, 244)
        Me.lblDetail4.Name = "lblDetail4"
        Me.lblDetail4.Size = New System.Drawing.Size(82, 20)
        Me.lblDetail4.TabIndex = 158
        Me.lblDetail4.Tag = "25"
        Me.lblDetail4.Text = "lblDetail4"
        Me.lblDetail4.UseVisualStyleBackColor = True
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(8, 44)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(106, 20)
        Me.lblUserName.TabIndex = 120
        Me.lblUserName.Tag = "2"
        Me.lblUserName.Text = "lblUserName"
        Me.lblUserName.UseVisualStyleBackColor = True
        '
        'lblDetail3
        '
        Me.lblDetail3.AutoSize = True
        Me.lblDetail3.Location = New System.Drawing.Point(281, 224)
        Me.lblDetail3.Name = "lblDetail3"
        Me.lblDetail3.Size = New System.Drawing.Size(82, 20)
        Me.lblDetail3.TabIndex = 157
        Me.lblDetail3.Tag = "24"
        Me.lblDetail3.Text = "lblDetail3"
        Me.lblDetail3.UseVisualStyleBackColor = True
        '
        'lblAL
        '
        Me.lblAL.AutoSize = True
        Me.lblAL.Location = New System.Drawing.Point(8, 64)
        Me.lblAL.Name = "lblAL"
        Me.lblAL.Size = New System.Drawing.Size(56, 20)
        Me.lblAL.TabIndex = 121
        Me.lblAL.Tag = "3"
        Me.lblAL.Text = "lblAL"
        Me.lblAL.UseVisualStyleBackColor = True
        '
        'lblDetail2
        '
        Me.lblDetail2.AutoSize = True
        Me.lblDetail2.Location = New System.Drawing.Point(281, 204)
        Me.lblDetail2.Name = "lblDetail2"
        Me.lblDetail2.Size = New System.Drawing.Size(82, 20)
        Me.lblDetail2.TabIndex = 156
        Me.lblDetail2.Tag = "23"
        Me.lblDetail2.Text = "lblDetail2"
        Me.lblDetail2.UseVisualStyleBackColor = True
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(8, 84)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(110, 20)
        Me.lblDepartment.TabIndex = 122
        Me.lblDepartment.Tag = "4"
        Me.lblDepartment.Text = "lblDepartment"
        Me.lblDepartment.UseVisualStyleBackColor = True
        '
        'lblDetail1
        '
        Me.lblDetail1.AutoSize = True
        Me.lblDetail1.Location = New System.Drawing.Point(281, 184)
        Me.lblDetail1.Name = "lblDetail1"
        Me.lblDetail1.Size = New System.Drawing.Size(82, 20)
        Me.lblDetail1.TabIndex = 155
        Me.lblDetail1.Tag = "22"
        Me.lblDetail1.Text = "lblDetail1"
        Me.lblDetail1.UseVisualStyleBackColor = True
        '
        'lblWorkgroup
        '
        Me.lblWorkgroup.AutoSize = True
        Me.lblWorkgroup.Location = New System.Drawing.Point(8, 104)
        Me.lblWorkgroup.Name = "lblWorkgroup"
        Me.lblWorkgroup.Size = New System.Drawing.Size(107, 20)
        Me.lblWorkgroup.TabIndex = 123
        Me.lblWorkgroup.Tag = "5"
        Me.lblWorkgroup.Text = "lblWorkgroup"
        Me.lblWorkgroup.UseVisualStyleBackColor = True
        '
        'lblHomeAddress
        '
        Me.lblHomeAddress.AutoSize = True
        Me.lblHomeAddress.Location = New System.Drawing.Point(281, 164)
        Me.lblHomeAddress.Name = "lblHomeAddress"
        Me.lblHomeAddress.Size = New System.Drawing.Size(128, 20)
        Me.lblHomeAddress.TabIndex = 154
        Me.lblHomeAddress.Tag = "21"
        Me.lblHomeAddress.Text = "lblHomeAddress"
        Me.lblHomeAddress.UseVisualStyleBackColor = True
        '
        'lblValFrom
        '
        Me.lblValFrom.AutoSize = True
        Me.lblValFrom.Location = New System.Drawing.Point(8, 124)
        Me.lblValFrom.Name = "lblValFrom"
        Me.lblValFrom.Size = New System.Drawing.Size(91, 20)
        Me.lblValFrom.TabIndex = 124
        Me.lblValFrom.Tag = "6"
        Me.lblValFrom.Text = "lblValFrom"
        Me.lblValFrom.UseVisualStyleBackColor = True
        '
        'lblPrivateMobile
        '
        Me.lblPrivateMobile.AutoSize = True
        Me.lblPrivateMobile.Location = New System.Drawing.Point(281, 144)
        Me.lblPrivateMobile.Name = "lblPrivateMobile"
        Me.lblPrivateMobile.Size = New System.Drawing.Size(123, 20)
        Me.lblPrivateMobile.TabIndex = 153
        Me.lblPrivateMobile.Tag = "20"
        Me.lblPrivateMobile.Text = "lblPrivateMobile"
        Me.lblPrivateMobile.UseVisualStyleBackColor = True
        '
        'lblValTo
        '
        Me.lblValTo.AutoSize = True
        Me.lblValTo.Location = New System.Drawing.Point(8, 144)
        Me.lblValTo.Name = "lblValTo"
        Me.lblValTo.Size = New System.Drawing.Size(77, 20)
        Me.lblValTo.TabIndex = 125
        Me.lblValTo.Tag = "7"
        Me.lblValTo.Text = "lblValTo"
        Me.lblValTo.UseVisualStyleBackColor = True
        '
        'lblHomePhone
        '
        Me.lblHomePhone.AutoSize = True
        Me.lblHomePhone.Location = New System.Drawing.Point(281, 124)
        Me.lblHomePhone.Name = "lblHomePhone"
        Me.lblHomePhone.Size = New System.Drawing.Size(116, 20)
        Me.lblHomePhone.TabIndex = 152
        Me.lblHomePhone.Tag = "19"
        Me.lblHomePhone.Text = "lblHomePhone"
        Me.lblHomePhone.UseVisualStyleBackColor = True
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.AutoSize = True
        Me.lblEmployeeID.Location = New System.Drawing.Point(8, 205)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(115, 20)
        Me.lblEmployeeID.TabIndex = 135
        Me.lblEmployeeID.Tag = "10"
        Me.lblEmployeeID.Text = "lblEmployeeID"
        Me.lblEmployeeID.UseVisualStyleBackColor = True
        '
        'lblPersonalEmail
        '
        Me.lblPersonalEmail.AutoSize = True
        Me.lblPersonalEmail.Location = New System.Drawing.Point(281, 104)
        Me.lblPersonalEmail.Name = "lblPersonalEmail"
        Me.lblPersonalEmail.Size = New System.Drawing.Size(128, 20)
        Me.lblPersonalEmail.TabIndex = 143
        Me.lblPersonalEmail.Tag = "18"
        Me.lblPersonalEmail.Text = "lblPersonalEmail"
        Me.lblPersonalEmail.UseVisualStyleBackColor = True
        '
        'lblJobTitle
        '
        Me.lblJobTitle.AutoSize = True
        Me.lblJobTitle.Location = New System.Drawing.Point(8, 225)
        Me.lblJobTitle.Name = "lblJobTitle"
        Me.lblJobTitle.Size = New System.Drawing.Size(89, 20)
        Me.lblJobTitle.TabIndex = 136
        Me.lblJobTitle.Tag = "11"
        Me.lblJobTitle.Text = "lblJobTitle"
        Me.lblJobTitle.UseVisualStyleBackColor = True
        '
        'lblBlood
        '
        Me.lblBlood.AutoSize = True
        Me.lblBlood.Location = New System.Drawing.Point(281, 84)
        Me.lblBlood.Name = "lblBlood"
        Me.lblBlood.Size = New System.Drawing.Size(76, 20)
        Me.lblBlood.TabIndex = 142
        Me.lblBlood.Tag = "17"
        Me.lblBlood.Text = "lblBlood"
        Me.lblBlood.UseVisualStyleBackColor = True
        '
        'lblWorkPhone
        '
        Me.lblWorkPhone.AutoSize = True
        Me.lblWorkPhone.Location = New System.Drawing.Point(8, 245)
        Me.lblWorkPhone.Name = "lblWorkPhone"
        Me.lblWorkPhone.Size = New System.Drawing.Size(111, 20)
        Me.lblWorkPhone.TabIndex = 137
        Me.lblWorkPhone.Tag = "12"
        Me.lblWorkPhone.Text = "lblWorkPhone"
        Me.lblWorkPhone.UseVisualStyleBackColor = True
        '
        'lblWorkAddress
        '
        Me.lblWorkAddress.AutoSize = True
        Me.lblWorkAddress.Location = New System.Drawing.Point(281, 64)
        Me.lblWorkAddress.Name = "lblWorkAddress"
        Me.lblWorkAddress.Size = New System.Drawing.Size(123, 20)
        Me.lblWorkAddress.TabIndex = 141
        Me.lblWorkAddress.Tag = "16"
        Me.lblWorkAddress.Text = "lblWorkAddress"
        Me.lblWorkAddress.UseVisualStyleBackColor = True
        '
        'lblWorkemail
        '
        Me.lblWorkemail.AutoSize = True
        Me.lblWorkemail.Location = New System.Drawing.Point(8, 265)
        Me.lblWorkemail.Name = "lblWorkemail"
        Me.lblWorkemail.Size = New System.Drawing.Size(105, 20)
        Me.lblWorkemail.TabIndex = 138
        Me.lblWorkemail.Tag = "13"
        Me.lblWorkemail.Text = "lblWorkemail"
        Me.lblWorkemail.UseVisualStyleBackColor = True
        '
        'lblWorkMobile
        '
        Me.lblWorkMobile.AutoSize = True
        Me.lblWorkMobile.Location = New System.Drawing.Point(281, 44)
        Me.lblWorkMobile.Name = "lblWorkMobile"
        Me.lblWorkMobile.Size = New System.Drawing.Size(113, 20)
        Me.lblWorkMobile.TabIndex = 140
        Me.lblWorkMobile.Tag = "15"
        Me.lblWorkMobile.Text = "lblWorkMobile"
        Me.lblWorkMobile.UseVisualStyleBackColor = True
        '
        'lblWorkFax
        '
        Me.lblWorkFax.AutoSize = True
        Me.lblWorkFax.Location = New System.Drawing.Point(281, 24)
        Me.lblWorkFax.Name = "lblWorkFax"
        Me.lblWorkFax.Size = New System.Drawing.Size(94, 20)
        Me.lblWorkFax.TabIndex = 139
        Me.lblWorkFax.Tag = "14"
        Me.lblWorkFax.Text = "lblWorkFax"
        Me.lblWorkFax.UseVisualStyleBackColor = True
        '
        'tabHideCameras
        '
        Me.tabHideCameras.Controls.Add(Me.tvHideCameras)
        Me.tabHideCameras.Location = New System.Drawing.Point(4, 55)
        Me.tabHideCameras.Name = "tabHideCameras"
        Me.tabHideCameras.Size = New System.Drawing.Size(706, 352)
        Me.tabHideCameras.TabIndex = 6
        Me.tabHideCameras.Text = "tabHideCameras"
        Me.tabHideCameras.UseVisualStyleBackColor = True
        '
        'tvHideCameras
        '
        Me.tvHideCameras.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvHideCameras.CheckBoxes = True
        Me.tvHideCameras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvHideCameras.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tvHideCameras.Location = New System.Drawing.Point(0, 0)
        Me.tvHideCameras.Name = "tvHideCameras"
        Me.tvHideCameras.Size = New System.Drawing.Size(706, 352)
        Me.tvHideCameras.TabIndex = 1
        Me.tvHideCameras.Tag = "0"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(685, 117)
        Me.btnHelp.Name = "btnHelp"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnHelp, 2)
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblPasswordManual, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHide, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWebLanguage, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnChange, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tabOperator, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNew, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPasswordConfirm, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPassword, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.comboWebLanguage, 1, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(720, 573)
        Me.TableLayoutPanel1.TabIndex = 159
        '
        'lblPasswordManual
        '
        Me.lblPasswordManual.AutoSize = True
        Me.lblPasswordManual.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblPasswordManual, 3)
        Me.lblPasswordManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblPasswordManual.ForeColor = System.Drawing.Color.Red
        Me.lblPasswordManual.Location = New System.Drawing.Point(3, 34)
        Me.lblPasswordManual.Name = "lblPasswordManual"
        Me.lblPasswordManual.Size = New System.Drawing.Size(125, 16)
        Me.lblPasswordManual.TabIndex = 162
        Me.lblPasswordManual.Text = "lblPasswordManual"
        Me.lblPasswordManual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnHide
        '
        Me.btnHide.BackColor = System.Drawing.SystemColors.Control
        Me.btnHide.BackgroundImage = My.Resources.Resources.Show
        Me.btnHide.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnHide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHide.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnHide.FlatAppearance.BorderSize = 0
        Me.btnHide.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btnHide.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnHide.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHide.Location = New System.Drawing.Point(631, 87)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(86, 24)
        Me.btnHide.TabIndex = 161
        Me.btnHide.Tag = "0"
        Me.btnHide.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnHide.UseVisualStyleBackColor = False
        '
        'lblWebLanguage
        '
        Me.lblWebLanguage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWebLanguage.AutoSize = True
        Me.lblWebLanguage.BackColor = System.Drawing.SystemColors.Control
        Me.lblWebLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWebLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblWebLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWebLanguage.Location = New System.Drawing.Point(4, 130)
        Me.lblWebLanguage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWebLanguage.Name = "lblWebLanguage"
        Me.lblWebLanguage.Size = New System.Drawing.Size(111, 16)
        Me.lblWebLanguage.TabIndex = 159
        Me.lblWebLanguage.Text = "lblWebLanguage"
        '
        'comboWebLanguage
        '
        Me.comboWebLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboWebLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboWebLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboWebLanguage.FormattingEnabled = True
        Me.comboWebLanguage.Location = New System.Drawing.Point(122, 127)
        Me.comboWebLanguage.Name = "comboWebLanguage"
        Me.comboWebLanguage.Size = New System.Drawing.Size(503, 21)
        Me.comboWebLanguage.TabIndex = 160
        '
        'frmOperator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(720, 573)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(467, 585)
        Me.Name = "frmOperator"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.gbAuthorisation.ResumeLayout(False)
        Me.gbAuthorisation.PerformLayout()
        Me.tabOperator.ResumeLayout(False)
        Me.tabAuthorisation.ResumeLayout(False)
        Me.tabHide.ResumeLayout(False)
        Me.tabControl.ResumeLayout(False)
        Me.tabEventsWindow.ResumeLayout(False)
        Me.gbEventsWindow.ResumeLayout(False)
        Me.gbEventsWindow.PerformLayout()
        Me.tabHideMaps.ResumeLayout(False)
        Me.tabAccessEventDetails.ResumeLayout(False)
        Me.gbAccessEventDetails.ResumeLayout(False)
        Me.gbEventDetails.ResumeLayout(False)
        Me.gbEventDetails.PerformLayout()
        Me.gbUserDetails.ResumeLayout(False)
        Me.gbUserDetails.PerformLayout()
        Me.tabHideCameras.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents chkHardware As System.Windows.Forms.CheckBox
    Friend WithEvents chkUser As System.Windows.Forms.CheckBox
    Friend WithEvents chkOperator As System.Windows.Forms.CheckBox
    Friend WithEvents chkReport As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttendance As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttendanceReport As System.Windows.Forms.CheckBox
    Friend WithEvents chkEvents As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlineControl As System.Windows.Forms.CheckBox
    Friend WithEvents gbAuthorisation As System.Windows.Forms.GroupBox
    Friend WithEvents txtPasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents chkWebReport As System.Windows.Forms.CheckBox
    Private WithEvents chkProgram As System.Windows.Forms.CheckBox
    Friend WithEvents tabOperator As System.Windows.Forms.TabControl
    Friend WithEvents tabAuthorisation As System.Windows.Forms.TabPage
    Friend WithEvents tabHide As System.Windows.Forms.TabPage
    Friend WithEvents tvHide As System.Windows.Forms.TreeView
    Friend WithEvents tabControl As System.Windows.Forms.TabPage
    Friend WithEvents tvControl As System.Windows.Forms.TreeView
    Friend WithEvents tabEventsWindow As System.Windows.Forms.TabPage
    Friend WithEvents chkCamera As System.Windows.Forms.CheckBox
    Friend WithEvents chkKey As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserC As System.Windows.Forms.CheckBox
    Friend WithEvents chkEvent As System.Windows.Forms.CheckBox
    Friend WithEvents chkDevice As System.Windows.Forms.CheckBox
    Friend WithEvents lblEventsWindow As System.Windows.Forms.Label
    Friend WithEvents gbEventsWindow As System.Windows.Forms.GroupBox
    Friend WithEvents tabHideMaps As System.Windows.Forms.TabPage
    Friend WithEvents tvMaps As System.Windows.Forms.TreeView
    Friend WithEvents chkMapManagement As System.Windows.Forms.CheckBox
    Friend WithEvents chkFireControl As System.Windows.Forms.CheckBox
    Friend WithEvents tabAccessEventDetails As System.Windows.Forms.TabPage
    Friend WithEvents cbAPB As System.Windows.Forms.CheckBox
    Friend WithEvents cboxSingleEntry As System.Windows.Forms.CheckBox
    Friend WithEvents lblValTo As System.Windows.Forms.CheckBox
    Friend WithEvents lblValFrom As System.Windows.Forms.CheckBox
    Friend WithEvents lblWorkgroup As System.Windows.Forms.CheckBox
    Friend WithEvents lblDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents lblAL As System.Windows.Forms.CheckBox
    Friend WithEvents lblUserName As System.Windows.Forms.CheckBox
    Friend WithEvents lblPersonalEmail As System.Windows.Forms.CheckBox
    Friend WithEvents lblBlood As System.Windows.Forms.CheckBox
    Friend WithEvents lblWorkAddress As System.Windows.Forms.CheckBox
    Friend WithEvents lblWorkMobile As System.Windows.Forms.CheckBox
    Friend WithEvents lblWorkFax As System.Windows.Forms.CheckBox
    Friend WithEvents lblWorkemail As System.Windows.Forms.CheckBox
    Friend WithEvents lblWorkPhone As System.Windows.Forms.CheckBox
    Friend WithEvents lblJobTitle As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmployeeID As System.Windows.Forms.CheckBox
    Friend WithEvents lblDetail5 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDetail4 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDetail3 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDetail2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDetail1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblHomeAddress As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrivateMobile As System.Windows.Forms.CheckBox
    Friend WithEvents lblHomePhone As System.Windows.Forms.CheckBox
    Friend WithEvents cboxUserImage As System.Windows.Forms.CheckBox
    Friend WithEvents gbUserDetails As System.Windows.Forms.GroupBox
    Friend WithEvents gbEventDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblEvent As System.Windows.Forms.CheckBox
    Friend WithEvents lblReader As System.Windows.Forms.CheckBox
    Friend WithEvents lblDoor As System.Windows.Forms.CheckBox
    Friend WithEvents lblControler As System.Windows.Forms.CheckBox
    Friend WithEvents lblPortal As System.Windows.Forms.CheckBox
    Friend WithEvents lblTime As System.Windows.Forms.CheckBox
    Friend WithEvents btnCheckAllUserDetails As Button
    Friend WithEvents btnCheckAllEventDetails As Button
    Friend WithEvents btnClearAllEventDetails As Button
    Friend WithEvents btnClearAllUserDetails As Button
    Friend WithEvents cboxAccesEventDetails As CheckBox
    Friend WithEvents lblID As CheckBox
    Friend WithEvents btnHelp As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblWebLanguage As Label
    Friend WithEvents comboWebLanguage As ComboBox
    Friend WithEvents gbAccessEventDetails As GroupBox
    Friend WithEvents tabHideCameras As TabPage
    Friend WithEvents tvHideCameras As TreeView
    Friend WithEvents btnHide As Button
    Friend WithEvents lblPasswordManual As Label
End Class
