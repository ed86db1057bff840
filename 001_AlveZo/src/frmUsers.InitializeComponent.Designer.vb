''' <summary>
''' Designer part of frmUsers (users, T&amp;A cards, function cards): creates the controls the form's
''' other files declare and use, laid out plainly (search and list on the left, tabs on the right,
''' the New/Change/Cancel/Delete buttons below).
''' </summary>
Partial Class frmUsers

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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblAL = New System.Windows.Forms.Label()
        Me.lblValFrom = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lblValTo = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.cbAPB = New System.Windows.Forms.CheckBox()
        Me.tvFO = New System.Windows.Forms.TreeView()
        Me.picFoto = New System.Windows.Forms.PictureBox()
        Me.ofdFoto = New System.Windows.Forms.OpenFileDialog()
        Me.cboxSearch = New System.Windows.Forms.ComboBox()
        Me.tabUsers = New System.Windows.Forms.TabControl()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.tabFO = New System.Windows.Forms.TabPage()
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tabEnroll = New System.Windows.Forms.TabPage()
        Me.tvEnroll = New System.Windows.Forms.TreeView()
        Me.cbDepartment = New System.Windows.Forms.ComboBox()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblWorkgroup = New System.Windows.Forms.Label()
        Me.cbWorkgroup = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbAL = New System.Windows.Forms.ComboBox()
        Me.tabDetails1 = New System.Windows.Forms.TabPage()
        Me.lblWorkemail = New System.Windows.Forms.Label()
        Me.lblEmployeeID = New System.Windows.Forms.Label()
        Me.lblWorkPhone = New System.Windows.Forms.Label()
        Me.lblWorkMobile = New System.Windows.Forms.Label()
        Me.lblWorkFax = New System.Windows.Forms.Label()
        Me.lblJobTitle = New System.Windows.Forms.Label()
        Me.lblWorkAddress = New System.Windows.Forms.Label()
        Me.lblBlood = New System.Windows.Forms.Label()
        Me.Detail3 = New System.Windows.Forms.TextBox()
        Me.Detail2 = New System.Windows.Forms.TextBox()
        Me.Detail1 = New System.Windows.Forms.TextBox()
        Me.Detail6 = New System.Windows.Forms.TextBox()
        Me.Detail5 = New System.Windows.Forms.TextBox()
        Me.Detail4 = New System.Windows.Forms.TextBox()
        Me.Detail7 = New System.Windows.Forms.TextBox()
        Me.Detail8 = New System.Windows.Forms.TextBox()
        Me.tabDetails2 = New System.Windows.Forms.TabPage()
        Me.lblPersonalEmail = New System.Windows.Forms.Label()
        Me.lblHomePhone = New System.Windows.Forms.Label()
        Me.lblPrivateMobile = New System.Windows.Forms.Label()
        Me.lblHomeAddress = New System.Windows.Forms.Label()
        Me.Detail18 = New System.Windows.Forms.TextBox()
        Me.lblWebPassword = New System.Windows.Forms.Label()
        Me.Detail12 = New System.Windows.Forms.TextBox()
        Me.Detail11 = New System.Windows.Forms.TextBox()
        Me.Detail10 = New System.Windows.Forms.TextBox()
        Me.Detail17 = New System.Windows.Forms.TextBox()
        Me.Detail16 = New System.Windows.Forms.TextBox()
        Me.Detail15 = New System.Windows.Forms.TextBox()
        Me.Detail14 = New System.Windows.Forms.TextBox()
        Me.Detail13 = New System.Windows.Forms.TextBox()
        Me.Detail9 = New System.Windows.Forms.TextBox()
        Me.rb234 = New System.Windows.Forms.RadioButton()
        Me.cboxSingleEntry = New System.Windows.Forms.CheckBox()
        Me.rb173 = New System.Windows.Forms.RadioButton()
        Me.picHands = New System.Windows.Forms.PictureBox()
        Me.cmsFinger = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiEnroll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelete_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWriteF1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWriteF2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.rb240 = New System.Windows.Forms.RadioButton()
        Me.rb47 = New System.Windows.Forms.RadioButton()
        Me.rb43 = New System.Windows.Forms.RadioButton()
        Me.rb42 = New System.Windows.Forms.RadioButton()
        Me.rb41 = New System.Windows.Forms.RadioButton()
        Me.rb40 = New System.Windows.Forms.RadioButton()
        Me.rb45 = New System.Windows.Forms.RadioButton()
        Me.rb46 = New System.Windows.Forms.RadioButton()
        Me.tmrEnroll = New System.Windows.Forms.Timer(Me.components)
        Me.cboxSearchByID = New System.Windows.Forms.ComboBox()
        Me.lblFindByID = New System.Windows.Forms.Label()
        Me.lblFindByName = New System.Windows.Forms.Label()
        Me.tabTextLog = New System.Windows.Forms.TabPage()
        Me.txtTextLog = New System.Windows.Forms.TextBox()
        Me.btnAddToTextLog = New System.Windows.Forms.Button()
        Me.btnLoadTextLog = New System.Windows.Forms.Button()
        Me.txtAddToLog = New System.Windows.Forms.TextBox()
        Me.pbLoading = New System.Windows.Forms.PictureBox()
        Me.btnRenewAccess = New System.Windows.Forms.Button()
        Me.lblLogIDNumber = New System.Windows.Forms.Label()
        Me.lblLogID = New System.Windows.Forms.Label()
        Me.btnReadCardDetails = New System.Windows.Forms.Button()
        Me.tooltipX = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabID = New System.Windows.Forms.TabPage()
        Me.cbIDType = New System.Windows.Forms.ComboBox()
        Me.lblWiegand26 = New System.Windows.Forms.Label()
        Me.txtSiteCode = New System.Windows.Forms.TextBox()
        Me.btnReadCardID = New System.Windows.Forms.Button()
        Me.lblUserCode26 = New System.Windows.Forms.Label()
        Me.lblID26 = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.lblSiteCode = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.lblUserCode = New System.Windows.Forms.Label()
        Me.lblSiteCode26 = New System.Windows.Forms.Label()
        Me.txtUserCode = New System.Windows.Forms.TextBox()
        Me.cbIDType3 = New System.Windows.Forms.ComboBox()
        Me.cbIDType2 = New System.Windows.Forms.ComboBox()
        Me.txtSiteCode3 = New System.Windows.Forms.TextBox()
        Me.btnReadCardID_3 = New System.Windows.Forms.Button()
        Me.lblUserCode26_3 = New System.Windows.Forms.Label()
        Me.lblID26_3 = New System.Windows.Forms.Label()
        Me.txtID3 = New System.Windows.Forms.TextBox()
        Me.lblSiteCode26_3 = New System.Windows.Forms.Label()
        Me.txtUserCode3 = New System.Windows.Forms.TextBox()
        Me.txtSiteCode2 = New System.Windows.Forms.TextBox()
        Me.btnReadCardID_2 = New System.Windows.Forms.Button()
        Me.lblUserCode26_2 = New System.Windows.Forms.Label()
        Me.lblID26_2 = New System.Windows.Forms.Label()
        Me.txtID2 = New System.Windows.Forms.TextBox()
        Me.lblSiteCode26_2 = New System.Windows.Forms.Label()
        Me.txtUserCode2 = New System.Windows.Forms.TextBox()
        Me.cbIDType1 = New System.Windows.Forms.ComboBox()
        Me.txtSiteCode1 = New System.Windows.Forms.TextBox()
        Me.btnReadCardID_1 = New System.Windows.Forms.Button()
        Me.lblUserCode26_1 = New System.Windows.Forms.Label()
        Me.lblID26_1 = New System.Windows.Forms.Label()
        Me.txtID1 = New System.Windows.Forms.TextBox()
        Me.lblSiteCode26_1 = New System.Windows.Forms.Label()
        Me.txtUserCode1 = New System.Windows.Forms.TextBox()
        Me.pbType3 = New System.Windows.Forms.PictureBox()
        Me.pbType2 = New System.Windows.Forms.PictureBox()
        Me.pbType1 = New System.Windows.Forms.PictureBox()
        Me.pbType = New System.Windows.Forms.PictureBox()
        Me.pbDesktopReader = New System.Windows.Forms.PictureBox()
        Me.lblHourSeparator2 = New System.Windows.Forms.Label()
        Me.lblHourSeparator1 = New System.Windows.Forms.Label()
        Me.cboxValidToMinute = New System.Windows.Forms.ComboBox()
        Me.cboxValidFromMinute = New System.Windows.Forms.ComboBox()
        Me.cboxValidToHour = New System.Windows.Forms.ComboBox()
        Me.cboxValidFromHour = New System.Windows.Forms.ComboBox()
        Me.lblSeconds2 = New System.Windows.Forms.Label()
        Me.lblSeconds1 = New System.Windows.Forms.Label()
        Me.cmsImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiCopyImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPasteImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveImageToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.sfdSaveImage = New System.Windows.Forms.SaveFileDialog()
        Me.btnEditDetailsDescription = New System.Windows.Forms.Button()
        Me.lblDetail1 = New System.Windows.Forms.Label()
        Me.lblDetail5 = New System.Windows.Forms.Label()
        Me.lblDetail4 = New System.Windows.Forms.Label()
        Me.lblDetail3 = New System.Windows.Forms.Label()
        Me.lblDetail2 = New System.Windows.Forms.Label()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnClearFilters = New System.Windows.Forms.Button()
        Me.rb202 = New System.Windows.Forms.RadioButton()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnResetRollingCode = New System.Windows.Forms.Button()
        Me.tlpBasic = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpFunction = New System.Windows.Forms.FlowLayoutPanel()
        Me.flpTA = New System.Windows.Forms.FlowLayoutPanel()
        Me.rb96 = New System.Windows.Forms.RadioButton()
        Me.txtCounterValue = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpDesktopReader = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDesktopReader = New System.Windows.Forms.Label()
        Me.lblDesktopCardType = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.tlpDetails = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpDetails2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtKeycode = New System.Windows.Forms.TextBox()
        Me.lblKeycode = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel7 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnSetFoto = New System.Windows.Forms.Button()
        Me.btnWebcam = New System.Windows.Forms.Button()
        Me.btnUnsetFoto = New System.Windows.Forms.Button()
        Me.tlpID = New System.Windows.Forms.TableLayoutPanel()
        Me.lblIDHeader = New System.Windows.Forms.Label()
        Me.lblIDHeader3 = New System.Windows.Forms.Label()
        Me.lblIDHeader2 = New System.Windows.Forms.Label()
        Me.lblIDHeader1 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.ComboCardType = New System.Windows.Forms.ComboBox()
        Me.tlpFingerprint = New System.Windows.Forms.TableLayoutPanel()
        Me.gbTabBiometry = New System.Windows.Forms.GroupBox()
        Me.lblF5 = New System.Windows.Forms.Label()
        Me.lblF7 = New System.Windows.Forms.Label()
        Me.lblF8 = New System.Windows.Forms.Label()
        Me.lblF9 = New System.Windows.Forms.Label()
        Me.lblF6 = New System.Windows.Forms.Label()
        Me.lblF0 = New System.Windows.Forms.Label()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.lblF1 = New System.Windows.Forms.Label()
        Me.lblF3 = New System.Windows.Forms.Label()
        Me.lblF2 = New System.Windows.Forms.Label()
        Me.Ime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnFirmwareUpdate = New System.Windows.Forms.Button()
        Me.QRMail = New System.Windows.Forms.Button()
        Me.QRMail1 = New System.Windows.Forms.Button()
        Me.QRMail2 = New System.Windows.Forms.Button()
        Me.QRMail3 = New System.Windows.Forms.Button()
        Me.btnEncode = New System.Windows.Forms.Button()
        Me.btnEncode3 = New System.Windows.Forms.Button()
        Me.btnEncode2 = New System.Windows.Forms.Button()
        Me.btnEncode1 = New System.Windows.Forms.Button()
        Me.btnConfigXSReader = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblUserName.Name = "lblUserName"
        Me.txtName.Name = "txtName"
        Me.lblAL.Name = "lblAL"
        Me.lblValFrom.Name = "lblValFrom"
        Me.dtpStart.Name = "dtpStart"
        Me.lblValTo.Name = "lblValTo"
        Me.dtpEnd.Name = "dtpEnd"
        Me.btnNew.Name = "btnNew"
        Me.btnChange.Name = "btnChange"
        Me.cbAPB.Name = "cbAPB"
        Me.tvFO.Name = "tvFO"
        Me.picFoto.Name = "picFoto"
        Me.cboxSearch.Name = "cboxSearch"
        Me.tabUsers.Name = "tabUsers"
        Me.tabBasic.Name = "tabBasic"
        Me.tabFO.Name = "tabFO"
        Me.dgvUsers.Name = "dgvUsers"
        Me.btnCancel.Name = "btnCancel"
        Me.tabEnroll.Name = "tabEnroll"
        Me.tvEnroll.Name = "tvEnroll"
        Me.cbDepartment.Name = "cbDepartment"
        Me.lblDepartment.Name = "lblDepartment"
        Me.Label6.Name = "Label6"
        Me.lblWorkgroup.Name = "lblWorkgroup"
        Me.cbWorkgroup.Name = "cbWorkgroup"
        Me.Label12.Name = "Label12"
        Me.cbAL.Name = "cbAL"
        Me.tabDetails1.Name = "tabDetails1"
        Me.lblWorkemail.Name = "lblWorkemail"
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblWorkPhone.Name = "lblWorkPhone"
        Me.lblWorkMobile.Name = "lblWorkMobile"
        Me.lblWorkFax.Name = "lblWorkFax"
        Me.lblJobTitle.Name = "lblJobTitle"
        Me.lblWorkAddress.Name = "lblWorkAddress"
        Me.lblBlood.Name = "lblBlood"
        Me.Detail3.Name = "Detail3"
        Me.Detail2.Name = "Detail2"
        Me.Detail1.Name = "Detail1"
        Me.Detail6.Name = "Detail6"
        Me.Detail5.Name = "Detail5"
        Me.Detail4.Name = "Detail4"
        Me.Detail7.Name = "Detail7"
        Me.Detail8.Name = "Detail8"
        Me.tabDetails2.Name = "tabDetails2"
        Me.lblPersonalEmail.Name = "lblPersonalEmail"
        Me.lblHomePhone.Name = "lblHomePhone"
        Me.lblPrivateMobile.Name = "lblPrivateMobile"
        Me.lblHomeAddress.Name = "lblHomeAddress"
        Me.Detail18.Name = "Detail18"
        Me.lblWebPassword.Name = "lblWebPassword"
        Me.Detail12.Name = "Detail12"
        Me.Detail11.Name = "Detail11"
        Me.Detail10.Name = "Detail10"
        Me.Detail17.Name = "Detail17"
        Me.Detail16.Name = "Detail16"
        Me.Detail15.Name = "Detail15"
        Me.Detail14.Name = "Detail14"
        Me.Detail13.Name = "Detail13"
        Me.Detail9.Name = "Detail9"
        Me.rb234.Name = "rb234"
        Me.cboxSingleEntry.Name = "cboxSingleEntry"
        Me.rb173.Name = "rb173"
        Me.picHands.Name = "picHands"
        Me.cmsFinger.Name = "cmsFinger"
        Me.tsmiEnroll.Name = "tsmiEnroll"
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete_All.Name = "tsmiDelete_All"
        Me.tsmiWriteF1.Name = "tsmiWriteF1"
        Me.tsmiWriteF2.Name = "tsmiWriteF2"
        Me.rb240.Name = "rb240"
        Me.rb47.Name = "rb47"
        Me.rb43.Name = "rb43"
        Me.rb42.Name = "rb42"
        Me.rb41.Name = "rb41"
        Me.rb40.Name = "rb40"
        Me.rb45.Name = "rb45"
        Me.rb46.Name = "rb46"
        Me.cboxSearchByID.Name = "cboxSearchByID"
        Me.lblFindByID.Name = "lblFindByID"
        Me.lblFindByName.Name = "lblFindByName"
        Me.tabTextLog.Name = "tabTextLog"
        Me.txtTextLog.Name = "txtTextLog"
        Me.btnAddToTextLog.Name = "btnAddToTextLog"
        Me.btnLoadTextLog.Name = "btnLoadTextLog"
        Me.txtAddToLog.Name = "txtAddToLog"
        Me.pbLoading.Name = "pbLoading"
        Me.btnRenewAccess.Name = "btnRenewAccess"
        Me.lblLogIDNumber.Name = "lblLogIDNumber"
        Me.lblLogID.Name = "lblLogID"
        Me.btnReadCardDetails.Name = "btnReadCardDetails"
        Me.tabID.Name = "tabID"
        Me.cbIDType.Name = "cbIDType"
        Me.lblWiegand26.Name = "lblWiegand26"
        Me.txtSiteCode.Name = "txtSiteCode"
        Me.btnReadCardID.Name = "btnReadCardID"
        Me.lblUserCode26.Name = "lblUserCode26"
        Me.lblID26.Name = "lblID26"
        Me.lblID.Name = "lblID"
        Me.lblSiteCode.Name = "lblSiteCode"
        Me.txtID.Name = "txtID"
        Me.lblUserCode.Name = "lblUserCode"
        Me.lblSiteCode26.Name = "lblSiteCode26"
        Me.txtUserCode.Name = "txtUserCode"
        Me.cbIDType3.Name = "cbIDType3"
        Me.cbIDType2.Name = "cbIDType2"
        Me.txtSiteCode3.Name = "txtSiteCode3"
        Me.btnReadCardID_3.Name = "btnReadCardID_3"
        Me.lblUserCode26_3.Name = "lblUserCode26_3"
        Me.lblID26_3.Name = "lblID26_3"
        Me.txtID3.Name = "txtID3"
        Me.lblSiteCode26_3.Name = "lblSiteCode26_3"
        Me.txtUserCode3.Name = "txtUserCode3"
        Me.txtSiteCode2.Name = "txtSiteCode2"
        Me.btnReadCardID_2.Name = "btnReadCardID_2"
        Me.lblUserCode26_2.Name = "lblUserCode26_2"
        Me.lblID26_2.Name = "lblID26_2"
        Me.txtID2.Name = "txtID2"
        Me.lblSiteCode26_2.Name = "lblSiteCode26_2"
        Me.txtUserCode2.Name = "txtUserCode2"
        Me.cbIDType1.Name = "cbIDType1"
        Me.txtSiteCode1.Name = "txtSiteCode1"
        Me.btnReadCardID_1.Name = "btnReadCardID_1"
        Me.lblUserCode26_1.Name = "lblUserCode26_1"
        Me.lblID26_1.Name = "lblID26_1"
        Me.txtID1.Name = "txtID1"
        Me.lblSiteCode26_1.Name = "lblSiteCode26_1"
        Me.txtUserCode1.Name = "txtUserCode1"
        Me.pbType3.Name = "pbType3"
        Me.pbType2.Name = "pbType2"
        Me.pbType1.Name = "pbType1"
        Me.pbType.Name = "pbType"
        Me.pbDesktopReader.Name = "pbDesktopReader"
        Me.lblHourSeparator2.Name = "lblHourSeparator2"
        Me.lblHourSeparator1.Name = "lblHourSeparator1"
        Me.cboxValidToMinute.Name = "cboxValidToMinute"
        Me.cboxValidFromMinute.Name = "cboxValidFromMinute"
        Me.cboxValidToHour.Name = "cboxValidToHour"
        Me.cboxValidFromHour.Name = "cboxValidFromHour"
        Me.lblSeconds2.Name = "lblSeconds2"
        Me.lblSeconds1.Name = "lblSeconds1"
        Me.cmsImage.Name = "cmsImage"
        Me.tsmiCopyImage.Name = "tsmiCopyImage"
        Me.tsmiPasteImage.Name = "tsmiPasteImage"
        Me.tsmiSaveImageToFile.Name = "tsmiSaveImageToFile"
        Me.btnEditDetailsDescription.Name = "btnEditDetailsDescription"
        Me.lblDetail1.Name = "lblDetail1"
        Me.lblDetail5.Name = "lblDetail5"
        Me.lblDetail4.Name = "lblDetail4"
        Me.lblDetail3.Name = "lblDetail3"
        Me.lblDetail2.Name = "lblDetail2"
        Me.btnFilter.Name = "btnFilter"
        Me.btnClearFilters.Name = "btnClearFilters"
        Me.rb202.Name = "rb202"
        Me.btnHelp.Name = "btnHelp"
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.btnDelete.Name = "btnDelete"
        Me.btnResetRollingCode.Name = "btnResetRollingCode"
        Me.tlpBasic.Name = "tlpBasic"
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.flpFunction.Name = "flpFunction"
        Me.flpTA.Name = "flpTA"
        Me.rb96.Name = "rb96"
        Me.txtCounterValue.Name = "txtCounterValue"
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.flpDesktopReader.Name = "flpDesktopReader"
        Me.lblDesktopReader.Name = "lblDesktopReader"
        Me.lblDesktopCardType.Name = "lblDesktopCardType"
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        Me.lblTime.Name = "lblTime"
        Me.tlpDetails.Name = "tlpDetails"
        Me.tlpDetails2.Name = "tlpDetails2"
        Me.txtKeycode.Name = "txtKeycode"
        Me.lblKeycode.Name = "lblKeycode"
        Me.FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        Me.btnSetFoto.Name = "btnSetFoto"
        Me.btnWebcam.Name = "btnWebcam"
        Me.btnUnsetFoto.Name = "btnUnsetFoto"
        Me.tlpID.Name = "tlpID"
        Me.lblIDHeader.Name = "lblIDHeader"
        Me.lblIDHeader3.Name = "lblIDHeader3"
        Me.lblIDHeader2.Name = "lblIDHeader2"
        Me.lblIDHeader1.Name = "lblIDHeader1"
        Me.lblType.Name = "lblType"
        Me.ComboCardType.Name = "ComboCardType"
        Me.tlpFingerprint.Name = "tlpFingerprint"
        Me.gbTabBiometry.Name = "gbTabBiometry"
        Me.lblF5.Name = "lblF5"
        Me.lblF7.Name = "lblF7"
        Me.lblF8.Name = "lblF8"
        Me.lblF9.Name = "lblF9"
        Me.lblF6.Name = "lblF6"
        Me.lblF0.Name = "lblF0"
        Me.lblF4.Name = "lblF4"
        Me.lblF1.Name = "lblF1"
        Me.lblF3.Name = "lblF3"
        Me.lblF2.Name = "lblF2"
        Me.Ime.Name = "Ime"
        Me.btnFirmwareUpdate.Name = "btnFirmwareUpdate"
        Me.QRMail.Name = "QRMail"
        Me.QRMail1.Name = "QRMail1"
        Me.QRMail2.Name = "QRMail2"
        Me.QRMail3.Name = "QRMail3"
        Me.btnEncode.Name = "btnEncode"
        Me.btnEncode3.Name = "btnEncode3"
        Me.btnEncode2.Name = "btnEncode2"
        Me.btnEncode1.Name = "btnEncode1"
        Me.btnConfigXSReader.Name = "btnConfigXSReader"
        Me.lblFindByName.AutoSize = True
        Me.lblFindByID.AutoSize = True
        Me.lblFindByName.Location = New System.Drawing.Point(8, 8)
        Me.cboxSearch.Location = New System.Drawing.Point(8, 26)
        Me.cboxSearch.Size = New System.Drawing.Size(250, 21)
        Me.lblFindByID.Location = New System.Drawing.Point(8, 52)
        Me.cboxSearchByID.Location = New System.Drawing.Point(8, 70)
        Me.cboxSearchByID.Size = New System.Drawing.Size(250, 21)
        Me.cboxSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxSearch.Sorted = True
        Me.cboxSearchByID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboxSearchByID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxSearchByID.Sorted = True
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.WrapContents = False
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(8, 96)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnFilter)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnClearFilters)
        Me.btnFilter.AutoSize = True
        Me.btnClearFilters.AutoSize = True
        Me.dgvUsers.Location = New System.Drawing.Point(8, 132)
        Me.dgvUsers.Size = New System.Drawing.Size(250, 470)
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.AllowUserToResizeRows = False
        Me.dgvUsers.ReadOnly = True
        Me.dgvUsers.RowHeadersVisible = False
        Me.dgvUsers.MultiSelect = False
        Me.dgvUsers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUsers.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Ime.HeaderText = "Name"
        Me.Ime.Name = "Ime"
        Me.Ime.ReadOnly = True
        Me.Ime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvUsers.Columns.Add(Me.Ime)
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.WrapContents = False
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(266, 570)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnNew)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnChange)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnCancel)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnDelete)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnHelp)
        Me.btnNew.Size = New System.Drawing.Size(110, 28)
        Me.btnChange.Size = New System.Drawing.Size(110, 28)
        Me.btnCancel.Size = New System.Drawing.Size(110, 28)
        Me.btnDelete.Size = New System.Drawing.Size(110, 28)
        Me.btnHelp.Size = New System.Drawing.Size(110, 28)
        Me.btnHelp.Text = "?"
        Me.lblTime.AutoSize = True
        Me.lblTime.Text = My.Resources.frmUsers_lblTime_Text
        Me.lblTime.Visible = False
        Me.lblTime.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTime.BackColor = System.Drawing.Color.LightYellow
        Me.tabUsers.Location = New System.Drawing.Point(266, 8)
        Me.tabUsers.Size = New System.Drawing.Size(720, 556)
        Me.tabUsers.Controls.Add(Me.tabBasic)
        Me.tabUsers.Controls.Add(Me.tabID)
        Me.tabUsers.Controls.Add(Me.tabDetails1)
        Me.tabUsers.Controls.Add(Me.tabDetails2)
        Me.tabUsers.Controls.Add(Me.tabFO)
        Me.tabUsers.Controls.Add(Me.tabEnroll)
        Me.tabUsers.Controls.Add(Me.tabTextLog)
        Me.tabBasic.UseVisualStyleBackColor = True
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(6)
        Me.tabID.UseVisualStyleBackColor = True
        Me.tabID.Padding = New System.Windows.Forms.Padding(6)
        Me.tabDetails1.UseVisualStyleBackColor = True
        Me.tabDetails1.Padding = New System.Windows.Forms.Padding(6)
        Me.tabDetails2.UseVisualStyleBackColor = True
        Me.tabDetails2.Padding = New System.Windows.Forms.Padding(6)
        Me.tabFO.UseVisualStyleBackColor = True
        Me.tabFO.Padding = New System.Windows.Forms.Padding(6)
        Me.tabEnroll.UseVisualStyleBackColor = True
        Me.tabEnroll.Padding = New System.Windows.Forms.Padding(6)
        Me.tabTextLog.UseVisualStyleBackColor = True
        Me.tabTextLog.Padding = New System.Windows.Forms.Padding(6)
        Me.tlpBasic.ColumnCount = 2
        Me.tlpBasic.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpBasic.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpBasic.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpBasic.AutoSize = True
        Me.tlpBasic.Controls.Add(Me.lblUserName, 0, 0)
        Me.tlpBasic.Controls.Add(Me.txtName, 1, 0)
        Me.tlpBasic.Controls.Add(Me.lblAL, 0, 1)
        Me.tlpBasic.Controls.Add(Me.cbAL, 1, 1)
        Me.tlpBasic.Controls.Add(Me.lblDepartment, 0, 2)
        Me.tlpBasic.Controls.Add(Me.cbDepartment, 1, 2)
        Me.tlpBasic.Controls.Add(Me.lblWorkgroup, 0, 3)
        Me.tlpBasic.Controls.Add(Me.cbWorkgroup, 1, 3)
        Me.tlpBasic.Controls.Add(Me.lblValFrom, 0, 4)
        Me.tlpBasic.Controls.Add(Me.FlowLayoutPanel3, 1, 4)
        Me.tlpBasic.Controls.Add(Me.lblValTo, 0, 5)
        Me.tlpBasic.Controls.Add(Me.FlowLayoutPanel5, 1, 5)
        Me.tlpBasic.Controls.Add(Me.lblKeycode, 0, 6)
        Me.tlpBasic.Controls.Add(Me.txtKeycode, 1, 6)
        Me.tlpBasic.Controls.Add(Me.cbAPB, 0, 7)
        Me.tlpBasic.Controls.Add(Me.cboxSingleEntry, 1, 7)
        Me.tlpBasic.Controls.Add(Me.flpTA, 0, 8)
        Me.tlpBasic.Controls.Add(Me.flpFunction, 1, 8)
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAL.AutoSize = True
        Me.lblAL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWorkgroup.AutoSize = True
        Me.lblWorkgroup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblValFrom.AutoSize = True
        Me.lblValFrom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblValTo.AutoSize = True
        Me.lblValTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblKeycode.AutoSize = True
        Me.lblKeycode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtName.Size = New System.Drawing.Size(300, 21)
        Me.cbAL.Size = New System.Drawing.Size(300, 21)
        Me.cbDepartment.Size = New System.Drawing.Size(300, 21)
        Me.cbWorkgroup.Size = New System.Drawing.Size(300, 21)
        Me.txtName.MaxLength = 50
        Me.cbAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWorkgroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxValidFromHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxValidFromMinute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxValidToHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxValidToMinute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtKeycode.Size = New System.Drawing.Size(100, 20)
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.WrapContents = False
        Me.FlowLayoutPanel3.Controls.Add(Me.dtpStart)
        Me.FlowLayoutPanel3.Controls.Add(Me.cboxValidFromHour)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblHourSeparator1)
        Me.FlowLayoutPanel3.Controls.Add(Me.cboxValidFromMinute)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblSeconds1)
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStart.Size = New System.Drawing.Size(110, 20)
        Me.cboxValidFromHour.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cboxValidFromMinute.Items.AddRange(New Object() {"00", "10", "20", "30", "40", "50"})
        Me.cboxValidFromHour.Size = New System.Drawing.Size(45, 21)
        Me.cboxValidFromMinute.Size = New System.Drawing.Size(45, 21)
        Me.lblHourSeparator1.AutoSize = True
        Me.lblHourSeparator1.Text = ":"
        Me.lblSeconds1.AutoSize = True
        Me.lblSeconds1.Text = ":00"
        Me.FlowLayoutPanel5.AutoSize = True
        Me.FlowLayoutPanel5.WrapContents = False
        Me.FlowLayoutPanel5.Controls.Add(Me.dtpEnd)
        Me.FlowLayoutPanel5.Controls.Add(Me.cboxValidToHour)
        Me.FlowLayoutPanel5.Controls.Add(Me.lblHourSeparator2)
        Me.FlowLayoutPanel5.Controls.Add(Me.cboxValidToMinute)
        Me.FlowLayoutPanel5.Controls.Add(Me.lblSeconds2)
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEnd.Size = New System.Drawing.Size(110, 20)
        Me.cboxValidToHour.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cboxValidToMinute.Items.AddRange(New Object() {"00", "10", "20", "30", "40", "50"})
        Me.cboxValidToHour.Size = New System.Drawing.Size(45, 21)
        Me.cboxValidToMinute.Size = New System.Drawing.Size(45, 21)
        Me.lblHourSeparator2.AutoSize = True
        Me.lblHourSeparator2.Text = ":"
        Me.lblSeconds2.AutoSize = True
        Me.lblSeconds2.Text = ":00"
        Me.cbAPB.AutoSize = True
        Me.cboxSingleEntry.AutoSize = True
        Me.flpTA.AutoSize = True
        Me.flpTA.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpTA.WrapContents = False
        Me.flpTA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rb40.Tag = "40"
        Me.rb40.AutoSize = True
        Me.flpTA.Controls.Add(Me.rb40)
        Me.rb40.Text = My.Resources.frmUsers_rb40_Text
        Me.rb41.Tag = "41"
        Me.rb41.AutoSize = True
        Me.flpTA.Controls.Add(Me.rb41)
        Me.rb41.Text = My.Resources.frmUsers_rb41_Text
        Me.rb42.Tag = "42"
        Me.rb42.AutoSize = True
        Me.flpTA.Controls.Add(Me.rb42)
        Me.rb42.Text = My.Resources.frmUsers_rb42_Text
        Me.rb43.Tag = "43"
        Me.rb43.AutoSize = True
        Me.flpTA.Controls.Add(Me.rb43)
        Me.rb43.Text = My.Resources.frmUsers_rb43_Text
        Me.rb45.Tag = "45"
        Me.rb45.AutoSize = True
        Me.flpTA.Controls.Add(Me.rb45)
        Me.rb45.Text = My.Resources.frmUsers_rb45_Text
        Me.rb46.Tag = "46"
        Me.rb46.AutoSize = True
        Me.flpTA.Controls.Add(Me.rb46)
        Me.rb46.Text = My.Resources.frmUsers_rb46_Text
        Me.rb47.Tag = "47"
        Me.rb47.AutoSize = True
        Me.flpTA.Controls.Add(Me.rb47)
        Me.rb47.Text = My.Resources.frmUsers_rb47_Text
        Me.rb40.Checked = True
        Me.flpFunction.AutoSize = True
        Me.flpFunction.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFunction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rb234.Tag = "234"
        Me.rb234.AutoSize = True
        Me.flpFunction.Controls.Add(Me.rb234)
        Me.rb173.Tag = "173"
        Me.rb173.AutoSize = True
        Me.flpFunction.Controls.Add(Me.rb173)
        Me.rb240.Tag = "240"
        Me.rb240.AutoSize = True
        Me.flpFunction.Controls.Add(Me.rb240)
        Me.rb202.Tag = "202"
        Me.rb202.AutoSize = True
        Me.flpFunction.Controls.Add(Me.rb202)
        Me.rb96.Tag = "96"
        Me.rb96.AutoSize = True
        Me.flpFunction.Controls.Add(Me.rb96)
        Me.rb234.Checked = True
        Me.flpFunction.Controls.Add(Me.txtCounterValue)
        Me.txtCounterValue.Visible = False
        Me.txtCounterValue.Size = New System.Drawing.Size(80, 20)
        Me.tlpBasic.SetColumnSpan(Me.flpTA, 1)
        Me.picFoto.Location = New System.Drawing.Point(450, 8)
        Me.picFoto.Size = New System.Drawing.Size(160, 200)
        Me.picFoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFoto.ContextMenuStrip = Me.cmsImage
        Me.FlowLayoutPanel7.Size = New System.Drawing.Size(140, 38)
        Me.FlowLayoutPanel7.WrapContents = False
        Me.FlowLayoutPanel7.Location = New System.Drawing.Point(450, 212)
        Me.FlowLayoutPanel7.Controls.Add(Me.btnSetFoto)
        Me.FlowLayoutPanel7.Controls.Add(Me.btnUnsetFoto)
        Me.FlowLayoutPanel7.Controls.Add(Me.btnWebcam)
        Me.btnSetFoto.Size = New System.Drawing.Size(40, 32)
        Me.btnUnsetFoto.Size = New System.Drawing.Size(40, 32)
        Me.btnWebcam.Size = New System.Drawing.Size(40, 32)
        Me.btnRenewAccess.AutoSize = True
        Me.btnRenewAccess.Location = New System.Drawing.Point(450, 256)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 480)
        Me.tabBasic.Controls.Add(Me.picFoto)
        Me.tabBasic.Controls.Add(Me.FlowLayoutPanel7)
        Me.tabBasic.Controls.Add(Me.btnRenewAccess)
        Me.tabBasic.Controls.Add(Me.Label6)
        Me.tabBasic.Controls.Add(Me.tlpBasic)
        Me.cmsImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCopyImage, Me.tsmiPasteImage, Me.tsmiSaveImageToFile})
        Me.tsmiCopyImage.Text = "Copy"
        Me.tsmiPasteImage.Text = "Paste"
        Me.tsmiSaveImageToFile.Text = "Save to file..."
        Me.ofdFoto.Filter = "Images|*.jpg;*.jpeg;*.png;*.bmp;*.gif|All files|*.*"
        Me.sfdSaveImage.Filter = "JPEG|*.jpg"
        Me.sfdSaveImage.DefaultExt = "jpg"
        Me.tlpID.ColumnCount = 12
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpID.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpID.AutoSize = True
        Me.tlpID.Controls.Add(Me.lblType, 0, 0)
        Me.lblType.AutoSize = True
        Me.tlpID.Controls.Add(Me.lblID, 3, 0)
        Me.lblID.AutoSize = True
        Me.tlpID.Controls.Add(Me.lblSiteCode, 4, 0)
        Me.lblSiteCode.AutoSize = True
        Me.tlpID.Controls.Add(Me.lblUserCode, 5, 0)
        Me.lblUserCode.AutoSize = True
        Me.tlpID.Controls.Add(Me.lblWiegand26, 6, 0)
        Me.lblWiegand26.AutoSize = True
        Me.lblWiegand26.Text = My.Resources.frmUsers_lblWiegand26_Text
        Me.tlpID.Controls.Add(Me.lblIDHeader, 0, 1)
        Me.tlpID.Controls.Add(Me.cbIDType, 1, 1)
        Me.tlpID.Controls.Add(Me.pbType, 2, 1)
        Me.tlpID.Controls.Add(Me.txtID, 3, 1)
        Me.tlpID.Controls.Add(Me.txtSiteCode, 4, 1)
        Me.tlpID.Controls.Add(Me.txtUserCode, 5, 1)
        Me.tlpID.Controls.Add(Me.lblID26, 6, 1)
        Me.tlpID.Controls.Add(Me.lblSiteCode26, 7, 1)
        Me.tlpID.Controls.Add(Me.lblUserCode26, 8, 1)
        Me.tlpID.Controls.Add(Me.btnReadCardID, 9, 1)
        Me.tlpID.Controls.Add(Me.btnEncode, 10, 1)
        Me.tlpID.Controls.Add(Me.QRMail, 11, 1)
        Me.lblIDHeader.AutoSize = True
        Me.lblIDHeader.Text = "ID"
        Me.lblIDHeader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbIDType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIDType.DisplayMember = "Key"
        Me.cbIDType.ValueMember = "Value"
        Me.cbIDType.Size = New System.Drawing.Size(110, 21)
        Me.pbType.Size = New System.Drawing.Size(50, 20)
        Me.pbType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.txtID.Size = New System.Drawing.Size(90, 20)
        Me.txtID.MaxLength = 10
        Me.txtID.Text = "0"
        Me.txtSiteCode.Size = New System.Drawing.Size(55, 20)
        Me.txtSiteCode.MaxLength = 5
        Me.txtSiteCode.Text = "0"
        Me.txtUserCode.Size = New System.Drawing.Size(55, 20)
        Me.txtUserCode.MaxLength = 5
        Me.txtUserCode.Text = "0"
        Me.lblID26.AutoSize = True
        Me.lblID26.Text = "0"
        Me.lblID26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSiteCode26.AutoSize = True
        Me.lblSiteCode26.Text = "0"
        Me.lblSiteCode26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUserCode26.AutoSize = True
        Me.lblUserCode26.Text = "0"
        Me.lblUserCode26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnReadCardID.Size = New System.Drawing.Size(32, 24)
        Me.btnReadCardID.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEncode.Size = New System.Drawing.Size(32, 24)
        Me.btnEncode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QRMail.Size = New System.Drawing.Size(32, 24)
        Me.QRMail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QRMail.Text = "QR"
        Me.tlpID.Controls.Add(Me.lblIDHeader1, 0, 2)
        Me.tlpID.Controls.Add(Me.cbIDType1, 1, 2)
        Me.tlpID.Controls.Add(Me.pbType1, 2, 2)
        Me.tlpID.Controls.Add(Me.txtID1, 3, 2)
        Me.tlpID.Controls.Add(Me.txtSiteCode1, 4, 2)
        Me.tlpID.Controls.Add(Me.txtUserCode1, 5, 2)
        Me.tlpID.Controls.Add(Me.lblID26_1, 6, 2)
        Me.tlpID.Controls.Add(Me.lblSiteCode26_1, 7, 2)
        Me.tlpID.Controls.Add(Me.lblUserCode26_1, 8, 2)
        Me.tlpID.Controls.Add(Me.btnReadCardID_1, 9, 2)
        Me.tlpID.Controls.Add(Me.btnEncode1, 10, 2)
        Me.tlpID.Controls.Add(Me.QRMail1, 11, 2)
        Me.lblIDHeader1.AutoSize = True
        Me.lblIDHeader1.Text = "ID 1"
        Me.lblIDHeader1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbIDType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIDType1.DisplayMember = "Key"
        Me.cbIDType1.ValueMember = "Value"
        Me.cbIDType1.Size = New System.Drawing.Size(110, 21)
        Me.pbType1.Size = New System.Drawing.Size(50, 20)
        Me.pbType1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.txtID1.Size = New System.Drawing.Size(90, 20)
        Me.txtID1.MaxLength = 10
        Me.txtID1.Text = "0"
        Me.txtSiteCode1.Size = New System.Drawing.Size(55, 20)
        Me.txtSiteCode1.MaxLength = 5
        Me.txtSiteCode1.Text = "0"
        Me.txtUserCode1.Size = New System.Drawing.Size(55, 20)
        Me.txtUserCode1.MaxLength = 5
        Me.txtUserCode1.Text = "0"
        Me.lblID26_1.AutoSize = True
        Me.lblID26_1.Text = "0"
        Me.lblID26_1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSiteCode26_1.AutoSize = True
        Me.lblSiteCode26_1.Text = "0"
        Me.lblSiteCode26_1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUserCode26_1.AutoSize = True
        Me.lblUserCode26_1.Text = "0"
        Me.lblUserCode26_1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnReadCardID_1.Size = New System.Drawing.Size(32, 24)
        Me.btnReadCardID_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEncode1.Size = New System.Drawing.Size(32, 24)
        Me.btnEncode1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QRMail1.Size = New System.Drawing.Size(32, 24)
        Me.QRMail1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QRMail1.Text = "QR"
        Me.tlpID.Controls.Add(Me.lblIDHeader2, 0, 3)
        Me.tlpID.Controls.Add(Me.cbIDType2, 1, 3)
        Me.tlpID.Controls.Add(Me.pbType2, 2, 3)
        Me.tlpID.Controls.Add(Me.txtID2, 3, 3)
        Me.tlpID.Controls.Add(Me.txtSiteCode2, 4, 3)
        Me.tlpID.Controls.Add(Me.txtUserCode2, 5, 3)
        Me.tlpID.Controls.Add(Me.lblID26_2, 6, 3)
        Me.tlpID.Controls.Add(Me.lblSiteCode26_2, 7, 3)
        Me.tlpID.Controls.Add(Me.lblUserCode26_2, 8, 3)
        Me.tlpID.Controls.Add(Me.btnReadCardID_2, 9, 3)
        Me.tlpID.Controls.Add(Me.btnEncode2, 10, 3)
        Me.tlpID.Controls.Add(Me.QRMail2, 11, 3)
        Me.lblIDHeader2.AutoSize = True
        Me.lblIDHeader2.Text = "ID 2"
        Me.lblIDHeader2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbIDType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIDType2.DisplayMember = "Key"
        Me.cbIDType2.ValueMember = "Value"
        Me.cbIDType2.Size = New System.Drawing.Size(110, 21)
        Me.pbType2.Size = New System.Drawing.Size(50, 20)
        Me.pbType2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.txtID2.Size = New System.Drawing.Size(90, 20)
        Me.txtID2.MaxLength = 10
        Me.txtID2.Text = "0"
        Me.txtSiteCode2.Size = New System.Drawing.Size(55, 20)
        Me.txtSiteCode2.MaxLength = 5
        Me.txtSiteCode2.Text = "0"
        Me.txtUserCode2.Size = New System.Drawing.Size(55, 20)
        Me.txtUserCode2.MaxLength = 5
        Me.txtUserCode2.Text = "0"
        Me.lblID26_2.AutoSize = True
        Me.lblID26_2.Text = "0"
        Me.lblID26_2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSiteCode26_2.AutoSize = True
        Me.lblSiteCode26_2.Text = "0"
        Me.lblSiteCode26_2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUserCode26_2.AutoSize = True
        Me.lblUserCode26_2.Text = "0"
        Me.lblUserCode26_2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnReadCardID_2.Size = New System.Drawing.Size(32, 24)
        Me.btnReadCardID_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEncode2.Size = New System.Drawing.Size(32, 24)
        Me.btnEncode2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QRMail2.Size = New System.Drawing.Size(32, 24)
        Me.QRMail2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QRMail2.Text = "QR"
        Me.tlpID.Controls.Add(Me.lblIDHeader3, 0, 4)
        Me.tlpID.Controls.Add(Me.cbIDType3, 1, 4)
        Me.tlpID.Controls.Add(Me.pbType3, 2, 4)
        Me.tlpID.Controls.Add(Me.txtID3, 3, 4)
        Me.tlpID.Controls.Add(Me.txtSiteCode3, 4, 4)
        Me.tlpID.Controls.Add(Me.txtUserCode3, 5, 4)
        Me.tlpID.Controls.Add(Me.lblID26_3, 6, 4)
        Me.tlpID.Controls.Add(Me.lblSiteCode26_3, 7, 4)
        Me.tlpID.Controls.Add(Me.lblUserCode26_3, 8, 4)
        Me.tlpID.Controls.Add(Me.btnReadCardID_3, 9, 4)
        Me.tlpID.Controls.Add(Me.btnEncode3, 10, 4)
        Me.tlpID.Controls.Add(Me.QRMail3, 11, 4)
        Me.lblIDHeader3.AutoSize = True
        Me.lblIDHeader3.Text = "ID 3"
        Me.lblIDHeader3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbIDType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIDType3.DisplayMember = "Key"
        Me.cbIDType3.ValueMember = "Value"
        Me.cbIDType3.Size = New System.Drawing.Size(110, 21)
        Me.pbType3.Size = New System.Drawing.Size(50, 20)
        Me.pbType3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.txtID3.Size = New System.Drawing.Size(90, 20)
        Me.txtID3.MaxLength = 10
        Me.txtID3.Text = "0"
        Me.txtSiteCode3.Size = New System.Drawing.Size(55, 20)
        Me.txtSiteCode3.MaxLength = 5
        Me.txtSiteCode3.Text = "0"
        Me.txtUserCode3.Size = New System.Drawing.Size(55, 20)
        Me.txtUserCode3.MaxLength = 5
        Me.txtUserCode3.Text = "0"
        Me.lblID26_3.AutoSize = True
        Me.lblID26_3.Text = "0"
        Me.lblID26_3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSiteCode26_3.AutoSize = True
        Me.lblSiteCode26_3.Text = "0"
        Me.lblSiteCode26_3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUserCode26_3.AutoSize = True
        Me.lblUserCode26_3.Text = "0"
        Me.lblUserCode26_3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnReadCardID_3.Size = New System.Drawing.Size(32, 24)
        Me.btnReadCardID_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEncode3.Size = New System.Drawing.Size(32, 24)
        Me.btnEncode3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QRMail3.Size = New System.Drawing.Size(32, 24)
        Me.QRMail3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QRMail3.Text = "QR"
        Me.btnResetRollingCode.AutoSize = True
        Me.btnResetRollingCode.Visible = False
        Me.btnResetRollingCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel3.AutoSize = True
        Me.flpDesktopReader.AutoSize = True
        Me.flpDesktopReader.WrapContents = False
        Me.flpDesktopReader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpDesktopReader.Controls.Add(Me.pbDesktopReader)
        Me.flpDesktopReader.Controls.Add(Me.lblDesktopReader)
        Me.flpDesktopReader.Controls.Add(Me.lblDesktopCardType)
        Me.flpDesktopReader.Controls.Add(Me.ComboCardType)
        Me.FlowLayoutPanel6.AutoSize = True
        Me.FlowLayoutPanel6.WrapContents = False
        Me.FlowLayoutPanel6.Controls.Add(Me.btnReadCardDetails)
        Me.FlowLayoutPanel6.Controls.Add(Me.btnFirmwareUpdate)
        Me.FlowLayoutPanel6.Controls.Add(Me.btnConfigXSReader)
        Me.TableLayoutPanel3.Controls.Add(Me.flpDesktopReader, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel6, 0, 1)
        Me.pbDesktopReader.Size = New System.Drawing.Size(48, 48)
        Me.pbDesktopReader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblDesktopReader.AutoSize = True
        Me.lblDesktopReader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDesktopCardType.AutoSize = True
        Me.lblDesktopCardType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCardType.DisplayMember = "Key"
        Me.ComboCardType.ValueMember = "Value"
        Me.ComboCardType.Size = New System.Drawing.Size(150, 21)
        Me.btnReadCardDetails.AutoSize = True
        Me.btnFirmwareUpdate.AutoSize = True
        Me.btnConfigXSReader.AutoSize = True
        Me.tabID.Controls.Add(Me.TableLayoutPanel3)
        Me.tabID.Controls.Add(Me.btnResetRollingCode)
        Me.tabID.Controls.Add(Me.tlpID)
        Me.tlpDetails.ColumnCount = 2
        Me.tlpDetails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpDetails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpDetails.AutoSize = True
        Me.tlpDetails.Controls.Add(Me.lblEmployeeID, 0, 0)
        Me.tlpDetails.Controls.Add(Me.Detail1, 1, 0)
        Me.lblEmployeeID.AutoSize = True
        Me.lblEmployeeID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail1.Size = New System.Drawing.Size(350, 20)
        Me.Detail1.MaxLength = 30
        Me.tlpDetails.Controls.Add(Me.lblJobTitle, 0, 1)
        Me.tlpDetails.Controls.Add(Me.Detail2, 1, 1)
        Me.lblJobTitle.AutoSize = True
        Me.lblJobTitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail2.Size = New System.Drawing.Size(350, 20)
        Me.Detail2.MaxLength = 30
        Me.tlpDetails.Controls.Add(Me.lblWorkemail, 0, 2)
        Me.tlpDetails.Controls.Add(Me.Detail3, 1, 2)
        Me.lblWorkemail.AutoSize = True
        Me.lblWorkemail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail3.Size = New System.Drawing.Size(350, 20)
        Me.Detail3.MaxLength = 30
        Me.tlpDetails.Controls.Add(Me.lblWorkPhone, 0, 3)
        Me.tlpDetails.Controls.Add(Me.Detail4, 1, 3)
        Me.lblWorkPhone.AutoSize = True
        Me.lblWorkPhone.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail4.Size = New System.Drawing.Size(350, 20)
        Me.Detail4.MaxLength = 30
        Me.tlpDetails.Controls.Add(Me.lblWorkMobile, 0, 4)
        Me.tlpDetails.Controls.Add(Me.Detail5, 1, 4)
        Me.lblWorkMobile.AutoSize = True
        Me.lblWorkMobile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail5.Size = New System.Drawing.Size(350, 20)
        Me.Detail5.MaxLength = 30
        Me.tlpDetails.Controls.Add(Me.lblWorkFax, 0, 5)
        Me.tlpDetails.Controls.Add(Me.Detail6, 1, 5)
        Me.lblWorkFax.AutoSize = True
        Me.lblWorkFax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail6.Size = New System.Drawing.Size(350, 20)
        Me.Detail6.MaxLength = 30
        Me.tlpDetails.Controls.Add(Me.lblWorkAddress, 0, 6)
        Me.tlpDetails.Controls.Add(Me.Detail7, 1, 6)
        Me.lblWorkAddress.AutoSize = True
        Me.lblWorkAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail7.Size = New System.Drawing.Size(350, 20)
        Me.Detail7.MaxLength = 30
        Me.tlpDetails.Controls.Add(Me.lblBlood, 0, 7)
        Me.tlpDetails.Controls.Add(Me.Detail8, 1, 7)
        Me.lblBlood.AutoSize = True
        Me.lblBlood.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail8.Size = New System.Drawing.Size(350, 20)
        Me.Detail8.MaxLength = 30
        Me.tlpDetails.Controls.Add(Me.lblWebPassword, 0, 8)
        Me.tlpDetails.Controls.Add(Me.Detail18, 1, 8)
        Me.lblWebPassword.AutoSize = True
        Me.lblWebPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail18.Size = New System.Drawing.Size(350, 20)
        Me.Detail18.MaxLength = 30
        Me.tlpDetails2.ColumnCount = 2
        Me.tlpDetails2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpDetails2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.tlpDetails2.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpDetails2.AutoSize = True
        Me.tlpDetails2.Controls.Add(Me.lblPersonalEmail, 0, 0)
        Me.tlpDetails2.Controls.Add(Me.Detail9, 1, 0)
        Me.lblPersonalEmail.AutoSize = True
        Me.lblPersonalEmail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail9.Size = New System.Drawing.Size(350, 20)
        Me.Detail9.MaxLength = 50
        Me.tlpDetails2.Controls.Add(Me.lblHomePhone, 0, 1)
        Me.tlpDetails2.Controls.Add(Me.Detail10, 1, 1)
        Me.lblHomePhone.AutoSize = True
        Me.lblHomePhone.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail10.Size = New System.Drawing.Size(350, 20)
        Me.Detail10.MaxLength = 30
        Me.tlpDetails2.Controls.Add(Me.lblPrivateMobile, 0, 2)
        Me.tlpDetails2.Controls.Add(Me.Detail11, 1, 2)
        Me.lblPrivateMobile.AutoSize = True
        Me.lblPrivateMobile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail11.Size = New System.Drawing.Size(350, 20)
        Me.Detail11.MaxLength = 30
        Me.tlpDetails2.Controls.Add(Me.lblHomeAddress, 0, 3)
        Me.tlpDetails2.Controls.Add(Me.Detail12, 1, 3)
        Me.lblHomeAddress.AutoSize = True
        Me.lblHomeAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail12.Size = New System.Drawing.Size(350, 20)
        Me.Detail12.MaxLength = 30
        Me.tlpDetails2.Controls.Add(Me.lblDetail1, 0, 4)
        Me.tlpDetails2.Controls.Add(Me.Detail13, 1, 4)
        Me.lblDetail1.AutoSize = True
        Me.lblDetail1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail13.Size = New System.Drawing.Size(350, 20)
        Me.Detail13.MaxLength = 30
        Me.tlpDetails2.Controls.Add(Me.lblDetail2, 0, 5)
        Me.tlpDetails2.Controls.Add(Me.Detail14, 1, 5)
        Me.lblDetail2.AutoSize = True
        Me.lblDetail2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail14.Size = New System.Drawing.Size(350, 20)
        Me.Detail14.MaxLength = 30
        Me.tlpDetails2.Controls.Add(Me.lblDetail3, 0, 6)
        Me.tlpDetails2.Controls.Add(Me.Detail15, 1, 6)
        Me.lblDetail3.AutoSize = True
        Me.lblDetail3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail15.Size = New System.Drawing.Size(350, 20)
        Me.Detail15.MaxLength = 30
        Me.tlpDetails2.Controls.Add(Me.lblDetail4, 0, 7)
        Me.tlpDetails2.Controls.Add(Me.Detail16, 1, 7)
        Me.lblDetail4.AutoSize = True
        Me.lblDetail4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail16.Size = New System.Drawing.Size(350, 20)
        Me.Detail16.MaxLength = 30
        Me.tlpDetails2.Controls.Add(Me.lblDetail5, 0, 8)
        Me.tlpDetails2.Controls.Add(Me.Detail17, 1, 8)
        Me.lblDetail5.AutoSize = True
        Me.lblDetail5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail17.Size = New System.Drawing.Size(350, 20)
        Me.Detail17.MaxLength = 30
        Me.lblWorkMobile.Text = My.Resources.frmUsers_lblWorkMobile_Text
        Me.tabDetails1.Controls.Add(Me.tlpDetails)
        Me.btnEditDetailsDescription.AutoSize = True
        Me.btnEditDetailsDescription.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabDetails2.Controls.Add(Me.btnEditDetailsDescription)
        Me.tabDetails2.Controls.Add(Me.tlpDetails2)
        Me.tvFO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvFO.CheckBoxes = True
        Me.tabFO.Controls.Add(Me.tvFO)
        Me.tvEnroll.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvEnroll.Size = New System.Drawing.Size(260, 400)
        Me.tvEnroll.HideSelection = False
        Me.gbTabBiometry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFingerprint.ColumnCount = 5
        Me.tlpFingerprint.RowCount = 2
        Me.tlpFingerprint.AutoSize = True
        Me.tlpFingerprint.Location = New System.Drawing.Point(10, 20)
        Me.tlpFingerprint.Controls.Add(Me.lblF0, 0, 0)
        Me.lblF0.Size = New System.Drawing.Size(70, 40)
        Me.lblF0.Text = "0"
        Me.lblF0.ContextMenuStrip = Me.cmsFinger
        Me.lblF0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF1, 1, 0)
        Me.lblF1.Size = New System.Drawing.Size(70, 40)
        Me.lblF1.Text = "0"
        Me.lblF1.ContextMenuStrip = Me.cmsFinger
        Me.lblF1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF2, 2, 0)
        Me.lblF2.Size = New System.Drawing.Size(70, 40)
        Me.lblF2.Text = "0"
        Me.lblF2.ContextMenuStrip = Me.cmsFinger
        Me.lblF2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF3, 3, 0)
        Me.lblF3.Size = New System.Drawing.Size(70, 40)
        Me.lblF3.Text = "0"
        Me.lblF3.ContextMenuStrip = Me.cmsFinger
        Me.lblF3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF4, 4, 0)
        Me.lblF4.Size = New System.Drawing.Size(70, 40)
        Me.lblF4.Text = "0"
        Me.lblF4.ContextMenuStrip = Me.cmsFinger
        Me.lblF4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF5, 0, 1)
        Me.lblF5.Size = New System.Drawing.Size(70, 40)
        Me.lblF5.Text = "0"
        Me.lblF5.ContextMenuStrip = Me.cmsFinger
        Me.lblF5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF6, 1, 1)
        Me.lblF6.Size = New System.Drawing.Size(70, 40)
        Me.lblF6.Text = "0"
        Me.lblF6.ContextMenuStrip = Me.cmsFinger
        Me.lblF6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF7, 2, 1)
        Me.lblF7.Size = New System.Drawing.Size(70, 40)
        Me.lblF7.Text = "0"
        Me.lblF7.ContextMenuStrip = Me.cmsFinger
        Me.lblF7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF8, 3, 1)
        Me.lblF8.Size = New System.Drawing.Size(70, 40)
        Me.lblF8.Text = "0"
        Me.lblF8.ContextMenuStrip = Me.cmsFinger
        Me.lblF8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpFingerprint.Controls.Add(Me.lblF9, 4, 1)
        Me.lblF9.Size = New System.Drawing.Size(70, 40)
        Me.lblF9.Text = "0"
        Me.lblF9.ContextMenuStrip = Me.cmsFinger
        Me.lblF9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblF9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblF9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picHands.Location = New System.Drawing.Point(10, 120)
        Me.picHands.Size = New System.Drawing.Size(360, 160)
        Me.picHands.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 290)
        Me.gbTabBiometry.Controls.Add(Me.tlpFingerprint)
        Me.gbTabBiometry.Controls.Add(Me.picHands)
        Me.gbTabBiometry.Controls.Add(Me.Label12)
        Me.tabEnroll.Controls.Add(Me.gbTabBiometry)
        Me.tabEnroll.Controls.Add(Me.tvEnroll)
        Me.cmsFinger.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiEnroll, Me.tsmiDelete, Me.tsmiDelete_All, Me.tsmiWriteF1, Me.tsmiWriteF2})
        Me.tsmiEnroll.Text = My.Resources.frmUsers_tsmiEnroll_Text
        Me.tsmiDelete.Text = My.Resources.frmUsers_tsmiDelete_Text
        Me.tsmiDelete_All.Text = My.Resources.frmUsers_tsmiDelete_All_Text
        Me.tsmiWriteF1.Text = My.Resources.frmUsers_tsmiWriteF1_Text
        Me.tsmiWriteF2.Text = My.Resources.frmUsers_tsmiWriteF2_Text
        Me.tmrEnroll.Interval = 1000
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.Controls.Add(Me.lblLogID, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLogIDNumber, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnLoadTextLog, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pbLoading, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTextLog, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddToLog, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddToTextLog, 0, 3)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTextLog, 4)
        Me.txtTextLog.Multiline = True
        Me.txtTextLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtAddToLog, 4)
        Me.txtAddToLog.Multiline = True
        Me.txtAddToLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddToLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTextLog.ReadOnly = True
        Me.lblLogID.AutoSize = True
        Me.lblLogID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLogIDNumber.AutoSize = True
        Me.lblLogIDNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbLoading.Size = New System.Drawing.Size(24, 24)
        Me.pbLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnLoadTextLog.AutoSize = True
        Me.btnAddToTextLog.AutoSize = True
        Me.tabTextLog.Controls.Add(Me.TableLayoutPanel1)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(996, 612)
        Me.MinimumSize = New System.Drawing.Size(1012, 650)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.tabUsers)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.dgvUsers)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.cboxSearchByID)
        Me.Controls.Add(Me.lblFindByID)
        Me.Controls.Add(Me.cboxSearch)
        Me.Controls.Add(Me.lblFindByName)
        Me.tabUsers.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dgvUsers.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.FlowLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.Name = "frmUsers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = My.Resources.frmUsers_this_Text
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
