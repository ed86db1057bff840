<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSistemParameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSistemParameters))
        Me.lblPINSize = New System.Windows.Forms.Label()
        Me.cboxKey_Lenght = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cboxWebAccess = New System.Windows.Forms.CheckBox()
        Me.chkNetworkDefault = New System.Windows.Forms.CheckBox()
        Me.lblPullingCycle = New System.Windows.Forms.Label()
        Me.txtPullingCycle = New System.Windows.Forms.TextBox()
        Me.lblPullingCycleFromTo = New System.Windows.Forms.Label()
        Me.gbCommunicationStartup = New System.Windows.Forms.GroupBox()
        Me.rbManual = New System.Windows.Forms.RadioButton()
        Me.rbAutomatic = New System.Windows.Forms.RadioButton()
        Me.gbCompanyDetails = New System.Windows.Forms.GroupBox()
        Me.chbShowInReports = New System.Windows.Forms.CheckBox()
        Me.txtCompanyD3 = New System.Windows.Forms.TextBox()
        Me.txtCompanyD2 = New System.Windows.Forms.TextBox()
        Me.txtCompanyD1 = New System.Windows.Forms.TextBox()
        Me.tabSystemParameters = New System.Windows.Forms.TabControl()
        Me.tabSystem = New System.Windows.Forms.TabPage()
        Me.chbUsersShadowTable = New System.Windows.Forms.CheckBox()
        Me.tabBiometry = New System.Windows.Forms.TabPage()
        Me.lblFOCInfo = New System.Windows.Forms.Label()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.pbDeleteAllFingers = New System.Windows.Forms.ProgressBar()
        Me.btnDeleteAllFingers = New System.Windows.Forms.Button()
        Me.chbFOC_Mode = New System.Windows.Forms.CheckBox()
        Me.tabUSBDesktopReaders = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboCardType = New System.Windows.Forms.ComboBox()
        Me.lblCardType = New System.Windows.Forms.Label()
        Me.lblInfoCardType = New System.Windows.Forms.Label()
        Me.chkConvert7Bytes = New System.Windows.Forms.CheckBox()
        Me.lblConversion7to4 = New System.Windows.Forms.Label()
        Me.gbCardType = New System.Windows.Forms.GroupBox()
        Me.tabEvacuation = New System.Windows.Forms.TabPage()
        Me.checkIncludeExpiredUsers = New System.Windows.Forms.CheckBox()
        Me.TabCardEncryption = New System.Windows.Forms.TabPage()
        Me.tlpCustomEncryption = New System.Windows.Forms.TableLayoutPanel()
        Me.btnUpdatePROXUSBXS = New System.Windows.Forms.Button()
        Me.btnHideAID = New System.Windows.Forms.Button()
        Me.ComboEncryptionLength = New System.Windows.Forms.ComboBox()
        Me.lblEncryptionParametersTitle = New System.Windows.Forms.Label()
        Me.lblApplicationKey = New System.Windows.Forms.Label()
        Me.lblApplicationID = New System.Windows.Forms.Label()
        Me.lblOffser = New System.Windows.Forms.Label()
        Me.lblFileID = New System.Windows.Forms.Label()
        Me.comboFileID = New System.Windows.Forms.ComboBox()
        Me.lblKeyNumber = New System.Windows.Forms.Label()
        Me.ComboKeyNumber = New System.Windows.Forms.ComboBox()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblDataEncryption = New System.Windows.Forms.Label()
        Me.lblKeyType = New System.Windows.Forms.Label()
        Me.ComboDataEncryption = New System.Windows.Forms.ComboBox()
        Me.ComboKeyType = New System.Windows.Forms.ComboBox()
        Me.btnHideKey = New System.Windows.Forms.Button()
        Me.txtApplicationKey = New AlveZo.TextBoxHex()
        Me.txtApplicationID = New AlveZo.TextBoxHex()
        Me.txtEncryptionOffset = New AlveZo.TextBoxNumeric()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbCommunicationStartup.SuspendLayout()
        Me.gbCompanyDetails.SuspendLayout()
        Me.tabSystemParameters.SuspendLayout()
        Me.tabSystem.SuspendLayout()
        Me.tabBiometry.SuspendLayout()
        Me.tabUSBDesktopReaders.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabEvacuation.SuspendLayout()
        Me.TabCardEncryption.SuspendLayout()
        Me.tlpCustomEncryption.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPINSize
        '
        Me.lblPINSize.AutoSize = True
        Me.lblPINSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblPINSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPINSize.Location = New System.Drawing.Point(6, 14)
        Me.lblPINSize.Name = "lblPINSize"
        Me.lblPINSize.Size = New System.Drawing.Size(69, 16)
        Me.lblPINSize.TabIndex = 0
        Me.lblPINSize.Text = "lblPINSize"
        '
        'cboxKey_Lenght
        '
        Me.cboxKey_Lenght.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxKey_Lenght.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cboxKey_Lenght.Location = New System.Drawing.Point(210, 11)
        Me.cboxKey_Lenght.MaxLength = 1
        Me.cboxKey_Lenght.Name = "cboxKey_Lenght"
        Me.cboxKey_Lenght.Size = New System.Drawing.Size(83, 24)
        Me.cboxKey_Lenght.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(733, 470)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(94, 73)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'cboxWebAccess
        '
        Me.cboxWebAccess.AutoSize = True
        Me.cboxWebAccess.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboxWebAccess.Location = New System.Drawing.Point(9, 41)
        Me.cboxWebAccess.Name = "cboxWebAccess"
        Me.cboxWebAccess.Size = New System.Drawing.Size(129, 20)
        Me.cboxWebAccess.TabIndex = 8
        Me.cboxWebAccess.Text = "cboxWebAccess"
        Me.cboxWebAccess.UseVisualStyleBackColor = True
        '
        'chkNetworkDefault
        '
        Me.chkNetworkDefault.AutoSize = True
        Me.chkNetworkDefault.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkNetworkDefault.Location = New System.Drawing.Point(9, 70)
        Me.chkNetworkDefault.Name = "chkNetworkDefault"
        Me.chkNetworkDefault.Size = New System.Drawing.Size(138, 20)
        Me.chkNetworkDefault.TabIndex = 9
        Me.chkNetworkDefault.Text = "chkNetworkDefault"
        Me.chkNetworkDefault.UseVisualStyleBackColor = True
        '
        'lblPullingCycle
        '
        Me.lblPullingCycle.AutoSize = True
        Me.lblPullingCycle.Location = New System.Drawing.Point(6, 137)
        Me.lblPullingCycle.Name = "lblPullingCycle"
        Me.lblPullingCycle.Size = New System.Drawing.Size(95, 16)
        Me.lblPullingCycle.TabIndex = 10
        Me.lblPullingCycle.Text = "lblPullingCycle"
        '
        'txtPullingCycle
        '
        Me.txtPullingCycle.Location = New System.Drawing.Point(277, 134)
        Me.txtPullingCycle.MaxLength = 5
        Me.txtPullingCycle.Name = "txtPullingCycle"
        Me.txtPullingCycle.Size = New System.Drawing.Size(51, 22)
        Me.txtPullingCycle.TabIndex = 11
        Me.txtPullingCycle.Text = "20"
        Me.txtPullingCycle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPullingCycleFromTo
        '
        Me.lblPullingCycleFromTo.AutoSize = True
        Me.lblPullingCycleFromTo.Location = New System.Drawing.Point(334, 137)
        Me.lblPullingCycleFromTo.Name = "lblPullingCycleFromTo"
        Me.lblPullingCycleFromTo.Size = New System.Drawing.Size(80, 16)
        Me.lblPullingCycleFromTo.TabIndex = 12
        Me.lblPullingCycleFromTo.Text = "1 - 99999 ms"
        '
        'gbCommunicationStartup
        '
        Me.gbCommunicationStartup.Controls.Add(Me.rbManual)
        Me.gbCommunicationStartup.Controls.Add(Me.rbAutomatic)
        Me.gbCommunicationStartup.Location = New System.Drawing.Point(9, 166)
        Me.gbCommunicationStartup.Name = "gbCommunicationStartup"
        Me.gbCommunicationStartup.Size = New System.Drawing.Size(394, 82)
        Me.gbCommunicationStartup.TabIndex = 13
        Me.gbCommunicationStartup.TabStop = False
        Me.gbCommunicationStartup.Text = "gbCommunicationStartup"
        '
        'rbManual
        '
        Me.rbManual.AutoSize = True
        Me.rbManual.Location = New System.Drawing.Point(7, 49)
        Me.rbManual.Name = "rbManual"
        Me.rbManual.Size = New System.Drawing.Size(81, 20)
        Me.rbManual.TabIndex = 1
        Me.rbManual.TabStop = True
        Me.rbManual.Text = "rbManual"
        Me.rbManual.UseVisualStyleBackColor = True
        '
        'rbAutomatic
        '
        Me.rbAutomatic.AutoSize = True
        Me.rbAutomatic.Checked = True
        Me.rbAutomatic.Location = New System.Drawing.Point(7, 22)
        Me.rbAutomatic.Name = "rbAutomatic"
        Me.rbAutomatic.Size = New System.Drawing.Size(96, 20)
        Me.rbAutomatic.TabIndex = 0
        Me.rbAutomatic.TabStop = True
        Me.rbAutomatic.Text = "rbAutomatic"
        Me.rbAutomatic.UseVisualStyleBackColor = True
        '
        'gbCompanyDetails
        '
        Me.gbCompanyDetails.Controls.Add(Me.chbShowInReports)
        Me.gbCompanyDetails.Controls.Add(Me.txtCompanyD3)
        Me.gbCompanyDetails.Controls.Add(Me.txtCompanyD2)
        Me.gbCompanyDetails.Controls.Add(Me.txtCompanyD1)
        Me.gbCompanyDetails.Location = New System.Drawing.Point(9, 254)
        Me.gbCompanyDetails.Name = "gbCompanyDetails"
        Me.gbCompanyDetails.Size = New System.Drawing.Size(394, 135)
        Me.gbCompanyDetails.TabIndex = 14
        Me.gbCompanyDetails.TabStop = False
        Me.gbCompanyDetails.Text = "gbCompanyDetails"
        '
        'chbShowInReports
        '
        Me.chbShowInReports.AutoSize = True
        Me.chbShowInReports.Checked = True
        Me.chbShowInReports.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbShowInReports.Location = New System.Drawing.Point(7, 22)
        Me.chbShowInReports.Name = "chbShowInReports"
        Me.chbShowInReports.Size = New System.Drawing.Size(139, 20)
        Me.chbShowInReports.TabIndex = 3
        Me.chbShowInReports.Text = "chbShowInReports"
        Me.chbShowInReports.UseVisualStyleBackColor = True
        '
        'txtCompanyD3
        '
        Me.txtCompanyD3.Location = New System.Drawing.Point(7, 107)
        Me.txtCompanyD3.Name = "txtCompanyD3"
        Me.txtCompanyD3.Size = New System.Drawing.Size(381, 22)
        Me.txtCompanyD3.TabIndex = 2
        '
        'txtCompanyD2
        '
        Me.txtCompanyD2.Location = New System.Drawing.Point(7, 78)
        Me.txtCompanyD2.Name = "txtCompanyD2"
        Me.txtCompanyD2.Size = New System.Drawing.Size(381, 22)
        Me.txtCompanyD2.TabIndex = 1
        '
        'txtCompanyD1
        '
        Me.txtCompanyD1.Location = New System.Drawing.Point(7, 49)
        Me.txtCompanyD1.Name = "txtCompanyD1"
        Me.txtCompanyD1.Size = New System.Drawing.Size(381, 22)
        Me.txtCompanyD1.TabIndex = 0
        '
        'tabSystemParameters
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.tabSystemParameters, 2)
        Me.tabSystemParameters.Controls.Add(Me.tabSystem)
        Me.tabSystemParameters.Controls.Add(Me.tabBiometry)
        Me.tabSystemParameters.Controls.Add(Me.tabUSBDesktopReaders)
        Me.tabSystemParameters.Controls.Add(Me.tabEvacuation)
        Me.tabSystemParameters.Controls.Add(Me.TabCardEncryption)
        Me.tabSystemParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSystemParameters.Location = New System.Drawing.Point(3, 3)
        Me.tabSystemParameters.Name = "tabSystemParameters"
        Me.tabSystemParameters.SelectedIndex = 0
        Me.tabSystemParameters.Size = New System.Drawing.Size(824, 461)
        Me.tabSystemParameters.TabIndex = 16
        '
        'tabSystem
        '
        Me.tabSystem.Controls.Add(Me.chbUsersShadowTable)
        Me.tabSystem.Controls.Add(Me.lblPINSize)
        Me.tabSystem.Controls.Add(Me.cboxKey_Lenght)
        Me.tabSystem.Controls.Add(Me.gbCompanyDetails)
        Me.tabSystem.Controls.Add(Me.cboxWebAccess)
        Me.tabSystem.Controls.Add(Me.gbCommunicationStartup)
        Me.tabSystem.Controls.Add(Me.chkNetworkDefault)
        Me.tabSystem.Controls.Add(Me.lblPullingCycleFromTo)
        Me.tabSystem.Controls.Add(Me.lblPullingCycle)
        Me.tabSystem.Controls.Add(Me.txtPullingCycle)
        Me.tabSystem.Location = New System.Drawing.Point(4, 25)
        Me.tabSystem.Name = "tabSystem"
        Me.tabSystem.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSystem.Size = New System.Drawing.Size(816, 432)
        Me.tabSystem.TabIndex = 0
        Me.tabSystem.Text = "tabSystem"
        Me.tabSystem.UseVisualStyleBackColor = True
        '
        'chbUsersShadowTable
        '
        Me.chbUsersShadowTable.AutoSize = True
        Me.chbUsersShadowTable.Location = New System.Drawing.Point(9, 98)
        Me.chbUsersShadowTable.Name = "chbUsersShadowTable"
        Me.chbUsersShadowTable.Size = New System.Drawing.Size(169, 20)
        Me.chbUsersShadowTable.TabIndex = 15
        Me.chbUsersShadowTable.Text = "chbUsersShadowTable"
        Me.chbUsersShadowTable.UseVisualStyleBackColor = True
        '
        'tabBiometry
        '
        Me.tabBiometry.Controls.Add(Me.lblFOCInfo)
        Me.tabBiometry.Controls.Add(Me.lblPercent)
        Me.tabBiometry.Controls.Add(Me.pbDeleteAllFingers)
        Me.tabBiometry.Controls.Add(Me.btnDeleteAllFingers)
        Me.tabBiometry.Controls.Add(Me.chbFOC_Mode)
        Me.tabBiometry.Location = New System.Drawing.Point(4, 25)
        Me.tabBiometry.Name = "tabBiometry"
        Me.tabBiometry.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBiometry.Size = New System.Drawing.Size(816, 432)
        Me.tabBiometry.TabIndex = 1
        Me.tabBiometry.Text = "tabBiometry"
        Me.tabBiometry.UseVisualStyleBackColor = True
        '
        'lblFOCInfo
        '
        Me.lblFOCInfo.AutoSize = True
        Me.lblFOCInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblFOCInfo.Location = New System.Drawing.Point(9, 43)
        Me.lblFOCInfo.MaximumSize = New System.Drawing.Size(400, 0)
        Me.lblFOCInfo.Name = "lblFOCInfo"
        Me.lblFOCInfo.Size = New System.Drawing.Size(69, 16)
        Me.lblFOCInfo.TabIndex = 20
        Me.lblFOCInfo.Text = "lblFOCInfo"
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = True
        Me.lblPercent.Location = New System.Drawing.Point(299, 132)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(40, 16)
        Me.lblPercent.TabIndex = 19
        Me.lblPercent.Text = "100%"
        Me.lblPercent.Visible = False
        '
        'pbDeleteAllFingers
        '
        Me.pbDeleteAllFingers.Location = New System.Drawing.Point(227, 158)
        Me.pbDeleteAllFingers.Name = "pbDeleteAllFingers"
        Me.pbDeleteAllFingers.Size = New System.Drawing.Size(186, 23)
        Me.pbDeleteAllFingers.TabIndex = 18
        Me.pbDeleteAllFingers.Visible = False
        '
        'btnDeleteAllFingers
        '
        Me.btnDeleteAllFingers.Location = New System.Drawing.Point(8, 130)
        Me.btnDeleteAllFingers.Name = "btnDeleteAllFingers"
        Me.btnDeleteAllFingers.Size = New System.Drawing.Size(202, 51)
        Me.btnDeleteAllFingers.TabIndex = 17
        Me.btnDeleteAllFingers.Text = "btnDeleteAllFingers"
        Me.btnDeleteAllFingers.UseVisualStyleBackColor = True
        '
        'chbFOC_Mode
        '
        Me.chbFOC_Mode.AutoSize = True
        Me.chbFOC_Mode.Location = New System.Drawing.Point(6, 16)
        Me.chbFOC_Mode.Name = "chbFOC_Mode"
        Me.chbFOC_Mode.Size = New System.Drawing.Size(117, 20)
        Me.chbFOC_Mode.TabIndex = 16
        Me.chbFOC_Mode.Text = "chbFOC_Mode"
        Me.chbFOC_Mode.UseVisualStyleBackColor = True
        '
        'tabUSBDesktopReaders
        '
        Me.tabUSBDesktopReaders.Controls.Add(Me.TableLayoutPanel1)
        Me.tabUSBDesktopReaders.Controls.Add(Me.gbCardType)
        Me.tabUSBDesktopReaders.Location = New System.Drawing.Point(4, 25)
        Me.tabUSBDesktopReaders.Name = "tabUSBDesktopReaders"
        Me.tabUSBDesktopReaders.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUSBDesktopReaders.Size = New System.Drawing.Size(816, 432)
        Me.tabUSBDesktopReaders.TabIndex = 2
        Me.tabUSBDesktopReaders.Text = "tabUSBDesktopReaders"
        Me.tabUSBDesktopReaders.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ComboCardType, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCardType, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInfoCardType, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkConvert7Bytes, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblConversion7to4, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(810, 426)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ComboCardType
        '
        Me.ComboCardType.DisplayMember = "Key"
        Me.ComboCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCardType.FormattingEnabled = True
        Me.ComboCardType.Location = New System.Drawing.Point(129, 3)
        Me.ComboCardType.Name = "ComboCardType"
        Me.ComboCardType.Size = New System.Drawing.Size(199, 24)
        Me.ComboCardType.TabIndex = 46
        Me.ComboCardType.ValueMember = "Value"
        '
        'lblCardType
        '
        Me.lblCardType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCardType.AutoSize = True
        Me.lblCardType.Location = New System.Drawing.Point(3, 4)
        Me.lblCardType.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCardType.Name = "lblCardType"
        Me.lblCardType.Padding = New System.Windows.Forms.Padding(3)
        Me.lblCardType.Size = New System.Drawing.Size(88, 22)
        Me.lblCardType.TabIndex = 9
        Me.lblCardType.Text = "lblCardType"
        '
        'lblInfoCardType
        '
        Me.lblInfoCardType.AutoSize = True
        Me.lblInfoCardType.BackColor = System.Drawing.SystemColors.Info
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblInfoCardType, 2)
        Me.lblInfoCardType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfoCardType.Location = New System.Drawing.Point(3, 61)
        Me.lblInfoCardType.Margin = New System.Windows.Forms.Padding(3)
        Me.lblInfoCardType.Name = "lblInfoCardType"
        Me.lblInfoCardType.Padding = New System.Windows.Forms.Padding(3)
        Me.lblInfoCardType.Size = New System.Drawing.Size(804, 362)
        Me.lblInfoCardType.TabIndex = 1
        Me.lblInfoCardType.Text = "lblInfoCardType"
        '
        'chkConvert7Bytes
        '
        Me.chkConvert7Bytes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkConvert7Bytes.AutoSize = True
        Me.chkConvert7Bytes.Enabled = False
        Me.chkConvert7Bytes.Location = New System.Drawing.Point(129, 37)
        Me.chkConvert7Bytes.Name = "chkConvert7Bytes"
        Me.chkConvert7Bytes.Size = New System.Drawing.Size(15, 14)
        Me.chkConvert7Bytes.TabIndex = 7
        Me.chkConvert7Bytes.UseVisualStyleBackColor = True
        '
        'lblConversion7to4
        '
        Me.lblConversion7to4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblConversion7to4.AutoSize = True
        Me.lblConversion7to4.Location = New System.Drawing.Point(3, 33)
        Me.lblConversion7to4.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConversion7to4.Name = "lblConversion7to4"
        Me.lblConversion7to4.Padding = New System.Windows.Forms.Padding(3)
        Me.lblConversion7to4.Size = New System.Drawing.Size(120, 22)
        Me.lblConversion7to4.TabIndex = 8
        Me.lblConversion7to4.Text = "lblConversion7to4"
        '
        'gbCardType
        '
        Me.gbCardType.AutoSize = True
        Me.gbCardType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbCardType.Location = New System.Drawing.Point(8, 6)
        Me.gbCardType.Name = "gbCardType"
        Me.gbCardType.Size = New System.Drawing.Size(6, 5)
        Me.gbCardType.TabIndex = 0
        Me.gbCardType.TabStop = False
        Me.gbCardType.Text = "gbCardType"
        '
        'tabEvacuation
        '
        Me.tabEvacuation.Controls.Add(Me.checkIncludeExpiredUsers)
        Me.tabEvacuation.Location = New System.Drawing.Point(4, 25)
        Me.tabEvacuation.Name = "tabEvacuation"
        Me.tabEvacuation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEvacuation.Size = New System.Drawing.Size(816, 432)
        Me.tabEvacuation.TabIndex = 3
        Me.tabEvacuation.Text = "tabEvacuation"
        Me.tabEvacuation.UseVisualStyleBackColor = True
        '
        'checkIncludeExpiredUsers
        '
        Me.checkIncludeExpiredUsers.AutoSize = True
        Me.checkIncludeExpiredUsers.Location = New System.Drawing.Point(8, 19)
        Me.checkIncludeExpiredUsers.Name = "checkIncludeExpiredUsers"
        Me.checkIncludeExpiredUsers.Size = New System.Drawing.Size(187, 20)
        Me.checkIncludeExpiredUsers.TabIndex = 0
        Me.checkIncludeExpiredUsers.Text = "checkIncludeExpiredUsers"
        Me.checkIncludeExpiredUsers.UseVisualStyleBackColor = True
        '
        'TabCardEncryption
        '
        Me.TabCardEncryption.Controls.Add(Me.tlpCustomEncryption)
        Me.TabCardEncryption.Location = New System.Drawing.Point(4, 25)
        Me.TabCardEncryption.Name = "TabCardEncryption"
        Me.TabCardEncryption.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCardEncryption.Size = New System.Drawing.Size(816, 432)
        Me.TabCardEncryption.TabIndex = 4
        Me.TabCardEncryption.Text = "TabCardEncryption"
        Me.TabCardEncryption.UseVisualStyleBackColor = True
        '
        'tlpCustomEncryption
        '
        Me.tlpCustomEncryption.AutoSize = True
        Me.tlpCustomEncryption.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpCustomEncryption.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpCustomEncryption.ColumnCount = 3
        Me.tlpCustomEncryption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCustomEncryption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCustomEncryption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCustomEncryption.Controls.Add(Me.btnUpdatePROXUSBXS, 1, 9)
        Me.tlpCustomEncryption.Controls.Add(Me.btnHideAID, 2, 2)
        Me.tlpCustomEncryption.Controls.Add(Me.ComboEncryptionLength, 1, 6)
        Me.tlpCustomEncryption.Controls.Add(Me.lblEncryptionParametersTitle, 0, 0)
        Me.tlpCustomEncryption.Controls.Add(Me.lblApplicationKey, 0, 1)
        Me.tlpCustomEncryption.Controls.Add(Me.lblApplicationID, 0, 2)
        Me.tlpCustomEncryption.Controls.Add(Me.lblOffser, 0, 5)
        Me.tlpCustomEncryption.Controls.Add(Me.lblFileID, 0, 3)
        Me.tlpCustomEncryption.Controls.Add(Me.comboFileID, 1, 3)
        Me.tlpCustomEncryption.Controls.Add(Me.lblKeyNumber, 0, 4)
        Me.tlpCustomEncryption.Controls.Add(Me.ComboKeyNumber, 1, 4)
        Me.tlpCustomEncryption.Controls.Add(Me.lblLength, 0, 6)
        Me.tlpCustomEncryption.Controls.Add(Me.lblDataEncryption, 0, 7)
        Me.tlpCustomEncryption.Controls.Add(Me.lblKeyType, 0, 8)
        Me.tlpCustomEncryption.Controls.Add(Me.ComboDataEncryption, 1, 7)
        Me.tlpCustomEncryption.Controls.Add(Me.ComboKeyType, 1, 8)
        Me.tlpCustomEncryption.Controls.Add(Me.btnHideKey, 2, 1)
        Me.tlpCustomEncryption.Controls.Add(Me.txtApplicationKey, 1, 1)
        Me.tlpCustomEncryption.Controls.Add(Me.txtApplicationID, 1, 2)
        Me.tlpCustomEncryption.Controls.Add(Me.txtEncryptionOffset, 1, 5)
        Me.tlpCustomEncryption.Location = New System.Drawing.Point(3, 3)
        Me.tlpCustomEncryption.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpCustomEncryption.Name = "tlpCustomEncryption"
        Me.tlpCustomEncryption.RowCount = 10
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.tlpCustomEncryption.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCustomEncryption.Size = New System.Drawing.Size(540, 270)
        Me.tlpCustomEncryption.TabIndex = 37
        '
        'btnUpdatePROXUSBXS
        '
        Me.btnUpdatePROXUSBXS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdatePROXUSBXS.AutoSize = True
        Me.btnUpdatePROXUSBXS.BackColor = System.Drawing.SystemColors.Control
        Me.tlpCustomEncryption.SetColumnSpan(Me.btnUpdatePROXUSBXS, 2)
        Me.btnUpdatePROXUSBXS.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUpdatePROXUSBXS.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnUpdatePROXUSBXS.FlatAppearance.BorderSize = 0
        Me.btnUpdatePROXUSBXS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Gray
        Me.btnUpdatePROXUSBXS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Black
        Me.btnUpdatePROXUSBXS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUpdatePROXUSBXS.Location = New System.Drawing.Point(374, 240)
        Me.btnUpdatePROXUSBXS.Name = "btnUpdatePROXUSBXS"
        Me.btnUpdatePROXUSBXS.Size = New System.Drawing.Size(162, 26)
        Me.btnUpdatePROXUSBXS.TabIndex = 38
        Me.btnUpdatePROXUSBXS.Text = "btnUpdatePROXUSBXS"
        Me.btnUpdatePROXUSBXS.UseVisualStyleBackColor = True
        '
        'btnHideAID
        '
        Me.btnHideAID.BackgroundImage = CType(resources.GetObject("btnHideAID.BackgroundImage"), System.Drawing.Image)
        Me.btnHideAID.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnHideAID.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnHideAID.FlatAppearance.BorderSize = 0
        Me.btnHideAID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHideAID.Location = New System.Drawing.Point(502, 50)
        Me.btnHideAID.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHideAID.Name = "btnHideAID"
        Me.btnHideAID.Size = New System.Drawing.Size(37, 28)
        Me.btnHideAID.TabIndex = 38
        Me.btnHideAID.Tag = "txtApplicationKey"
        Me.btnHideAID.UseVisualStyleBackColor = True
        '
        'ComboEncryptionLength
        '
        Me.ComboEncryptionLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboEncryptionLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboEncryptionLength.FormattingEnabled = True
        Me.ComboEncryptionLength.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.ComboEncryptionLength.Location = New System.Drawing.Point(125, 157)
        Me.ComboEncryptionLength.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboEncryptionLength.Name = "ComboEncryptionLength"
        Me.ComboEncryptionLength.Size = New System.Drawing.Size(116, 24)
        Me.ComboEncryptionLength.TabIndex = 27
        '
        'lblEncryptionParametersTitle
        '
        Me.lblEncryptionParametersTitle.AutoSize = True
        Me.lblEncryptionParametersTitle.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblEncryptionParametersTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpCustomEncryption.SetColumnSpan(Me.lblEncryptionParametersTitle, 3)
        Me.lblEncryptionParametersTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEncryptionParametersTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncryptionParametersTitle.Location = New System.Drawing.Point(1, 1)
        Me.lblEncryptionParametersTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEncryptionParametersTitle.Name = "lblEncryptionParametersTitle"
        Me.lblEncryptionParametersTitle.Size = New System.Drawing.Size(538, 19)
        Me.lblEncryptionParametersTitle.TabIndex = 18
        Me.lblEncryptionParametersTitle.Text = "lblEncryptionParametersTitle"
        Me.lblEncryptionParametersTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblApplicationKey
        '
        Me.lblApplicationKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblApplicationKey.AutoSize = True
        Me.lblApplicationKey.Location = New System.Drawing.Point(6, 27)
        Me.lblApplicationKey.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblApplicationKey.Name = "lblApplicationKey"
        Me.lblApplicationKey.Size = New System.Drawing.Size(111, 16)
        Me.lblApplicationKey.TabIndex = 21
        Me.lblApplicationKey.Text = "lblApplicationKey"
        '
        'lblApplicationID
        '
        Me.lblApplicationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblApplicationID.AutoSize = True
        Me.lblApplicationID.Location = New System.Drawing.Point(6, 56)
        Me.lblApplicationID.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblApplicationID.Name = "lblApplicationID"
        Me.lblApplicationID.Size = New System.Drawing.Size(101, 16)
        Me.lblApplicationID.TabIndex = 4
        Me.lblApplicationID.Text = "lblApplicationID"
        '
        'lblOffser
        '
        Me.lblOffser.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOffser.AutoSize = True
        Me.lblOffser.Location = New System.Drawing.Point(6, 134)
        Me.lblOffser.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblOffser.Name = "lblOffser"
        Me.lblOffser.Size = New System.Drawing.Size(56, 16)
        Me.lblOffser.TabIndex = 6
        Me.lblOffser.Text = "lblOffser"
        '
        'lblFileID
        '
        Me.lblFileID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFileID.AutoSize = True
        Me.lblFileID.Location = New System.Drawing.Point(6, 83)
        Me.lblFileID.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblFileID.Name = "lblFileID"
        Me.lblFileID.Size = New System.Drawing.Size(56, 16)
        Me.lblFileID.TabIndex = 7
        Me.lblFileID.Text = "lblFileID"
        '
        'comboFileID
        '
        Me.comboFileID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.comboFileID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboFileID.FormattingEnabled = True
        Me.comboFileID.Location = New System.Drawing.Point(125, 81)
        Me.comboFileID.Margin = New System.Windows.Forms.Padding(0)
        Me.comboFileID.Name = "comboFileID"
        Me.comboFileID.Size = New System.Drawing.Size(116, 24)
        Me.comboFileID.TabIndex = 16
        '
        'lblKeyNumber
        '
        Me.lblKeyNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblKeyNumber.AutoSize = True
        Me.lblKeyNumber.Location = New System.Drawing.Point(6, 109)
        Me.lblKeyNumber.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblKeyNumber.Name = "lblKeyNumber"
        Me.lblKeyNumber.Size = New System.Drawing.Size(92, 16)
        Me.lblKeyNumber.TabIndex = 23
        Me.lblKeyNumber.Text = "lblKeyNumber"
        '
        'ComboKeyNumber
        '
        Me.ComboKeyNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboKeyNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboKeyNumber.FormattingEnabled = True
        Me.ComboKeyNumber.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13"})
        Me.ComboKeyNumber.Location = New System.Drawing.Point(125, 107)
        Me.ComboKeyNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboKeyNumber.Name = "ComboKeyNumber"
        Me.ComboKeyNumber.Size = New System.Drawing.Size(116, 24)
        Me.ComboKeyNumber.TabIndex = 24
        '
        'lblLength
        '
        Me.lblLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(6, 159)
        Me.lblLength.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(61, 16)
        Me.lblLength.TabIndex = 26
        Me.lblLength.Text = "lblLength"
        '
        'lblDataEncryption
        '
        Me.lblDataEncryption.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDataEncryption.AutoSize = True
        Me.lblDataEncryption.Location = New System.Drawing.Point(6, 186)
        Me.lblDataEncryption.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDataEncryption.Name = "lblDataEncryption"
        Me.lblDataEncryption.Size = New System.Drawing.Size(113, 16)
        Me.lblDataEncryption.TabIndex = 29
        Me.lblDataEncryption.Text = "lblDataEncryption"
        '
        'lblKeyType
        '
        Me.lblKeyType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblKeyType.AutoSize = True
        Me.lblKeyType.Location = New System.Drawing.Point(6, 214)
        Me.lblKeyType.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblKeyType.Name = "lblKeyType"
        Me.lblKeyType.Size = New System.Drawing.Size(76, 16)
        Me.lblKeyType.TabIndex = 28
        Me.lblKeyType.Text = "lblKeyType"
        '
        'ComboDataEncryption
        '
        Me.ComboDataEncryption.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboDataEncryption.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboDataEncryption.DisplayMember = "Key"
        Me.ComboDataEncryption.DropDownHeight = 174
        Me.ComboDataEncryption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDataEncryption.DropDownWidth = 121
        Me.ComboDataEncryption.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboDataEncryption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboDataEncryption.FormattingEnabled = True
        Me.ComboDataEncryption.IntegralHeight = False
        Me.ComboDataEncryption.ItemHeight = 18
        Me.ComboDataEncryption.Location = New System.Drawing.Point(125, 181)
        Me.ComboDataEncryption.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboDataEncryption.MaxDropDownItems = 4
        Me.ComboDataEncryption.Name = "ComboDataEncryption"
        Me.ComboDataEncryption.Size = New System.Drawing.Size(320, 26)
        Me.ComboDataEncryption.TabIndex = 35
        Me.ComboDataEncryption.ValueMember = "Value"
        '
        'ComboKeyType
        '
        Me.ComboKeyType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboKeyType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboKeyType.DisplayMember = "Key"
        Me.ComboKeyType.DropDownHeight = 174
        Me.ComboKeyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboKeyType.DropDownWidth = 121
        Me.ComboKeyType.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboKeyType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboKeyType.FormattingEnabled = True
        Me.ComboKeyType.IntegralHeight = False
        Me.ComboKeyType.ItemHeight = 18
        Me.ComboKeyType.Location = New System.Drawing.Point(125, 209)
        Me.ComboKeyType.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboKeyType.MaxDropDownItems = 4
        Me.ComboKeyType.Name = "ComboKeyType"
        Me.ComboKeyType.Size = New System.Drawing.Size(320, 26)
        Me.ComboKeyType.TabIndex = 36
        Me.ComboKeyType.ValueMember = "Value"
        '
        'btnHideKey
        '
        Me.btnHideKey.BackgroundImage = CType(resources.GetObject("btnHideKey.BackgroundImage"), System.Drawing.Image)
        Me.btnHideKey.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnHideKey.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnHideKey.FlatAppearance.BorderSize = 0
        Me.btnHideKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHideKey.Location = New System.Drawing.Point(502, 21)
        Me.btnHideKey.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHideKey.Name = "btnHideKey"
        Me.btnHideKey.Size = New System.Drawing.Size(37, 28)
        Me.btnHideKey.TabIndex = 37
        Me.btnHideKey.Tag = "txtApplicationKey"
        Me.btnHideKey.UseVisualStyleBackColor = True
        '
        'txtApplicationKey
        '
        Me.txtApplicationKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtApplicationKey.Location = New System.Drawing.Point(125, 24)
        Me.txtApplicationKey.Margin = New System.Windows.Forms.Padding(0)
        Me.txtApplicationKey.MaxLength = 32
        Me.txtApplicationKey.Name = "txtApplicationKey"
        Me.txtApplicationKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtApplicationKey.Size = New System.Drawing.Size(376, 22)
        Me.txtApplicationKey.TabIndex = 42
        Me.txtApplicationKey.Text = "00000000000000000000000000000000"
        Me.txtApplicationKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtApplicationID
        '
        Me.txtApplicationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtApplicationID.Location = New System.Drawing.Point(125, 53)
        Me.txtApplicationID.Margin = New System.Windows.Forms.Padding(0)
        Me.txtApplicationID.MaxLength = 6
        Me.txtApplicationID.Name = "txtApplicationID"
        Me.txtApplicationID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtApplicationID.Size = New System.Drawing.Size(132, 22)
        Me.txtApplicationID.TabIndex = 43
        Me.txtApplicationID.Text = "000001"
        Me.txtApplicationID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEncryptionOffset
        '
        Me.txtEncryptionOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtEncryptionOffset.Location = New System.Drawing.Point(125, 131)
        Me.txtEncryptionOffset.Margin = New System.Windows.Forms.Padding(0)
        Me.txtEncryptionOffset.Name = "txtEncryptionOffset"
        Me.txtEncryptionOffset.Size = New System.Drawing.Size(116, 22)
        Me.txtEncryptionOffset.TabIndex = 44
        Me.txtEncryptionOffset.Text = "0"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Blue
        Me.btnHelp.Location = New System.Drawing.Point(3, 511)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(32, 32)
        Me.btnHelp.TabIndex = 158
        Me.btnHelp.Text = "?"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.tabSystemParameters, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnHelp, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(830, 546)
        Me.TableLayoutPanel2.TabIndex = 159
        '
        'frmSistemParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(830, 546)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSistemParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSistemParameters"
        Me.gbCommunicationStartup.ResumeLayout(False)
        Me.gbCommunicationStartup.PerformLayout()
        Me.gbCompanyDetails.ResumeLayout(False)
        Me.gbCompanyDetails.PerformLayout()
        Me.tabSystemParameters.ResumeLayout(False)
        Me.tabSystem.ResumeLayout(False)
        Me.tabSystem.PerformLayout()
        Me.tabBiometry.ResumeLayout(False)
        Me.tabBiometry.PerformLayout()
        Me.tabUSBDesktopReaders.ResumeLayout(False)
        Me.tabUSBDesktopReaders.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabEvacuation.ResumeLayout(False)
        Me.tabEvacuation.PerformLayout()
        Me.TabCardEncryption.ResumeLayout(False)
        Me.TabCardEncryption.PerformLayout()
        Me.tlpCustomEncryption.ResumeLayout(False)
        Me.tlpCustomEncryption.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPINSize As System.Windows.Forms.Label
    Friend WithEvents cboxKey_Lenght As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cboxWebAccess As System.Windows.Forms.CheckBox
    Friend WithEvents chkNetworkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents lblPullingCycle As System.Windows.Forms.Label
    Friend WithEvents txtPullingCycle As System.Windows.Forms.TextBox
    Friend WithEvents lblPullingCycleFromTo As System.Windows.Forms.Label
    Friend WithEvents gbCommunicationStartup As System.Windows.Forms.GroupBox
    Friend WithEvents rbManual As System.Windows.Forms.RadioButton
    Friend WithEvents rbAutomatic As System.Windows.Forms.RadioButton
    Friend WithEvents gbCompanyDetails As System.Windows.Forms.GroupBox
    Friend WithEvents txtCompanyD3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyD1 As System.Windows.Forms.TextBox
    Friend WithEvents chbShowInReports As System.Windows.Forms.CheckBox
    Friend WithEvents tabSystemParameters As System.Windows.Forms.TabControl
    Friend WithEvents tabSystem As System.Windows.Forms.TabPage
    Friend WithEvents tabBiometry As System.Windows.Forms.TabPage
    Friend WithEvents chbFOC_Mode As System.Windows.Forms.CheckBox
    Friend WithEvents btnDeleteAllFingers As System.Windows.Forms.Button
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents pbDeleteAllFingers As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFOCInfo As System.Windows.Forms.Label
    Friend WithEvents chbUsersShadowTable As System.Windows.Forms.CheckBox
    Friend WithEvents tabUSBDesktopReaders As System.Windows.Forms.TabPage
    Friend WithEvents gbCardType As System.Windows.Forms.GroupBox
    Friend WithEvents lblInfoCardType As System.Windows.Forms.Label
    Friend WithEvents chkConvert7Bytes As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents tabEvacuation As System.Windows.Forms.TabPage
    Friend WithEvents checkIncludeExpiredUsers As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblConversion7to4 As Label
    Friend WithEvents lblCardType As Label
    Friend WithEvents TabCardEncryption As TabPage
    Friend WithEvents ComboCardType As ComboBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents tlpCustomEncryption As TableLayoutPanel
    Friend WithEvents btnHideAID As Button
    Friend WithEvents ComboEncryptionLength As ComboBox
    Friend WithEvents lblEncryptionParametersTitle As Label
    Friend WithEvents lblApplicationKey As Label
    Friend WithEvents lblApplicationID As Label
    Friend WithEvents lblOffser As Label
    Friend WithEvents lblFileID As Label
    Friend WithEvents comboFileID As ComboBox
    Friend WithEvents lblKeyNumber As Label
    Friend WithEvents ComboKeyNumber As ComboBox
    Friend WithEvents lblLength As Label
    Friend WithEvents lblDataEncryption As Label
    Friend WithEvents lblKeyType As Label
    Friend WithEvents ComboDataEncryption As ComboBox
    Friend WithEvents ComboKeyType As ComboBox
    Friend WithEvents btnHideKey As Button
    Friend WithEvents txtApplicationKey As TextBoxHex
    Friend WithEvents txtApplicationID As TextBoxHex
    Friend WithEvents txtEncryptionOffset As TextBoxNumeric
    Friend WithEvents btnUpdatePROXUSBXS As Button
End Class
