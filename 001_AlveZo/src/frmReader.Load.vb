' Builds and fills the settings dialog for the reader selected in the main form's hardware tree.
' The constructor localizes captions, binds the combo boxes to lookup tables and to a shared
' channel dictionary, and looks up the reader row into rowR. The Load handler then copies that
' row's fields into the controls, together with the doors, areas and time zones of the reader's
' controller. If no reader row is found, the constructor stops early and Load closes the form.
' btnChange saves through SaveChanges and closes the dialog.
Partial Public Class frmReader
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps each channel caption to its byte code: 0 for none, 1 and 2 for readers, 128 and 129 for
    ''' free outputs. All four channel combos show it, each through its own BindingSource, so
    ''' choosing an item in one combo does not move the others.
    ''' </summary>
    Private ReadOnly ChannelAssigments As New Dictionary(Of String, Byte)
    ''' <summary>
    ''' Holds the keypad entry mode codes 3 to 6, the same range the constructor lists for
    ''' cboxEntryModeBasic.
    ''' </summary>
    Private KeypadEntryModes As Byte() = New Byte() { 3, 4, 5, 6 }

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Everything after InitializeComponent runs in one Try block, so the first exception is logged
    ''' and all later setup is skipped, leaving the form only partly initialized.
    ''' </summary>
    Sub New()
#Enable Warning IDE1006 ' Naming Styles

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            tabReader.ImageList = ilIkoni
            tabBasic.ImageKey = "Reader1"
            tabBiometric.ImageKey = "MemoryStatus"
            tabTZ.ImageKey = "TimeZone"

            ' The selected node is cast to TreeNodeHardware, and a node of another type throws
            ' into the Catch. When no reader has that RedBr, Find returns Nothing, the constructor
            ' stops before any captions or bindings are set, and frmReader_Load then closes the
            ' form.
            rowR = gdtReaders.Rows.Find(CType(frmMain.tvSystem.SelectedNode, TreeNodeHardware).RedBr)
            If rowR Is Nothing Then Return
            Me.Text = frmMain.tvSystem.SelectedNode.FullPath

            tabBasic.Text = My.Resources.frmReader_tabBasic_Text
            tabTZ.Text = My.Resources.frmReader_tabTZ_Text
            tabBiometric.Text = My.Resources.frmReader_tabBiometric_Text

            lblReader.Text = My.Resources.frmReader_lblReader_Text
            lblReaderName.Text = My.Resources.frmReader_Label1_Text
            lblReaderType.Text = My.Resources.frmReader_Label9_Text
            lblChannel1.Text = My.Resources.Channel & " 1 " & My.Resources.assignment
            lblChannel2.Text = My.Resources.Channel & " 2 " & My.Resources.assignment
            lblChannel3.Text = My.Resources.Channel & " 3 " & My.Resources.assignment
            lblChannel4.Text = My.Resources.Channel & " 4 " & My.Resources.assignment
            lblEntryModeBasic.Text = My.Resources.frmReader_lblEntryModeBasic_Text
            lblDoor.Text = My.Resources.frmReader_Label3_Text
            lblWiegand.Text = My.Resources.frmReader_Label8_Text
            checkAccessByTZ.Text = My.Resources.frmReader_lblEnableAccessByTZ_Text
            cbBypassAPB.Text = My.Resources.frmReader_lblBypassAPB_Text
            lblExitFrom.Text = My.Resources.frmReader_lblExitFrom_Text
            lblEntryTo.Text = My.Resources.frmReader_lblEntryTo_Text
            lblAPBResetTime.Text = My.Resources.frmReader_lblAPBResetTime_Text
            chkFAByTZ.Text = My.Resources.frmReader_lblFAByTZ_Text
            lblAccesDeniedAllowed.Text = My.Resources.frmReader_lblAccesDeniedAllowed_Text
            lblAccesDeniedAllowed2.Text = My.Resources.frmReader_lblAccesDeniedAllowed2_Text
            lblAccesDeniedAllowed3.Text = My.Resources.frmReader_lblAccesDeniedAllowed3_Text
            lblUsersRequired.Text = My.Resources.frmReader_lblUsersRequired_Text

            lblCamera.Text = My.Resources.Camera
            ' The none entry is the default camera, and it is replaced below only when a camera's
            ' RedBr matches the reader's Camera column.
            comboCamera.Items.Add(My.Resources.strNone)
            comboCamera.Text = My.Resources.strNone
            btnConfigGen2Reader.Text = My.Resources.strConfigReader

            EnableTZ.HeaderText = My.Resources.frmReader_EnableTZ_HeaderText
            Zone.HeaderText = My.Resources.frmReader_Zone_HeaderText
            TZName.HeaderText = My.Resources.frmReader_TZName_HeaderText
            Start.HeaderText = My.Resources.frmReader_Start_HeaderText
            TEnd.HeaderText = My.Resources.frmReader_TEnd_HeaderText

            Label10.Text = My.Resources.frmReader_Label10_Text
            Label5.Text = My.Resources.frmReader_Label5_Text
            Label4.Text = My.Resources.frmReader_Label4_Text
            cbBuzzer.Text = My.Resources.Buzzer
            cbBacklight.Text = My.Resources.frmReader_lblBacklight_Text
            cbBacklightKeypad.Text = My.Resources.frmReader_cbBacklightKeypad_Text
            chkSend_Wrong_Finger.Text = My.Resources.frmReader_chkSend_Wrong_Finger_Text
            lblEntryMode.Text = My.Resources.frmReader_lblEntryMode_Text
            chkSend_Wrong_Code.Text = My.Resources.frmReader_chkSend_Wrong_Code_Text
            chkSend_A.Text = My.Resources.frmReader_chkSend_A_Text
            chkSendB.Text = My.Resources.frmReader_chkSendB_Text
            lblPINLength.Text = My.Resources.Keylenght
            ' vbLf splits the caption for PIN size 0 over two lines.
            RadioButtonPIN0.Text = My.Resources.PINSize0 & vbLf & My.Resources.PINSize01
            RadioButtonPIN1.Text = My.Resources.PINSize1
            RadioButtonPINDefault.Text = My.Resources.PINSizeDefault

            ' With MELNEZOLicense 0 the display tab is removed, so its labels are never localized.
            If MELNEZOLicense = 0 Then
                tabReader.TabPages.Remove(tabDisplay)
            Else
                tabDisplay.Text = My.Resources.Display
                lblEnableDisplay.Text = My.Resources.EnableDisplay
                lblDisplayAddress.Text = My.Resources.DisplayAddress
                lblEventCodePermanent.Text = My.Resources.EventCodePermanent
                lblEventCodeExpiryTime.Text = My.Resources.EventCodeExpiryTime
                lblSendCardNumber.Text = My.Resources.SendCardToDisplay
                lblCardNumberPermanent.Text = My.Resources.KeepCardNumber
                lblCardNumberExpiryTime.Text = My.Resources.CardNumberExpiryTime
                lblDisplayText1.Text = My.Resources.DisplayText & " 1"
                lblDisplayText2.Text = My.Resources.DisplayText & " 2"
                lblDisplayText3.Text = My.Resources.DisplayText & " 3"
                btnDisplayText1.Text = My.Resources.SetDisplay
                btnDisplayText2.Text = My.Resources.SetDisplay
                btnDisplayText3.Text = My.Resources.SetDisplay
            End If


            lblWebLink.Text = My.Resources.frmReader_lblWebLink_Text
            btnChange.Text = My.Resources.frmReader_btnChange_Text

            ' The insertion order gives the order of the combo items. Dictionary.Add throws on
            ' duplicate keys, so two resource strings with the same text would end the constructor
            ' in the Catch.
            ChannelAssigments.Add(My.Resources.strNone, 0)
            ChannelAssigments.Add(My.Resources.Reader & " 1", 1)
            ChannelAssigments.Add(My.Resources.Reader & " 2", 2)
            ChannelAssigments.Add(My.Resources.strFreeOutput1, 128)
            ChannelAssigments.Add(My.Resources.strFreeOutput2, 129)
            ' Key and Value are the property names of the dictionary's KeyValuePair entries, so
            ' the combo shows the caption and its SelectedValue is the byte code.
            comboChannel1.DisplayMember = "Key"
            comboChannel1.ValueMember = "Value"
            comboChannel1.DataSource = New BindingSource(ChannelAssigments, Nothing)
            comboChannel1.SelectedIndex = 0

            comboChannel2.DisplayMember = "Key"
            comboChannel2.ValueMember = "Value"
            comboChannel2.DataSource = New BindingSource(ChannelAssigments, Nothing)
            comboChannel2.SelectedIndex = 0

            comboChannel3.DisplayMember = "Key"
            comboChannel3.ValueMember = "Value"
            comboChannel3.DataSource = New BindingSource(ChannelAssigments, Nothing)
            comboChannel3.SelectedIndex = 0

            comboChannel4.DisplayMember = "Key"
            comboChannel4.ValueMember = "Value"
            comboChannel4.DataSource = New BindingSource(ChannelAssigments, Nothing)
            comboChannel4.SelectedIndex = 0

            ' Both lookups are sorted by Name and show only current rows. Their RedBr value is
            ' what Load matches against the WType and Type columns.
            cbWiegand.DataSource = New BindingSource(New DataView(gdtWiegand, "", "Name", DataViewRowState.CurrentRows), Nothing)
            cbWiegand.DisplayMember = "Name"
            cbWiegand.ValueMember = "RedBr"
            cbType.DataSource = New BindingSource(New DataView(gdtRType, "", "Name", DataViewRowState.CurrentRows), Nothing)
            cbType.DisplayMember = "Name"
            cbType.ValueMember = "RedBr"

            cboxSecurity.Items.Add(My.Resources.SupremaSecurityLevel80)
            cboxSecurity.Items.Add(My.Resources.SupremaSecurityLevel81)
            cboxSecurity.Items.Add(My.Resources.SupremaSecurityLevel82)

            ' Each mode code from 3 to 6 is paired with the resource string EntryMode3 to
            ' EntryMode6 as its caption.
            Dim KeypadEntryModesList As New List(Of KeyValuePair(Of String, Byte))
            For EntryMode As Byte = 3 To 6
                KeypadEntryModesList.Add(New KeyValuePair(Of String, Byte)(My.Resources.ResourceManager.GetString($"EntryMode{EntryMode}"), EntryMode))
            Next
            cboxEntryModeBasic.DataSource = New BindingSource(KeypadEntryModesList, Nothing)
            cboxEntryModeBasic.SelectedValue = 5

            ' Lists the scanned biometric IDs. Load later sets the combo's Text to the stored
            ' serial, which does not have to be among these items.
            For X = 0 To glistBimertyIDScanned.Count - 1
                cboxSerial.Items.Add(glistBimertyIDScanned.Item(X))
            Next

            For Each rowCamera As DataRow In gdtCameras.Rows
                comboCamera.Items.Add(rowCamera!Name.ToString)
                If CInt(rowCamera!RedBr) = CInt(rowR!Camera) Then
                    comboCamera.Text = rowCamera!Name.ToString
                End If
            Next
        Catch ex As Exception
            ' Logs the exception message with the constructor's name and the Exception icon from
            ' ilIkoni.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

    Private Sub frmReader_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With Resume Next, any assignment that fails is skipped and the next line runs, so one
        ' bad column or index does not stop the rest of the form from filling.
        On Error Resume Next
        If rowR Is Nothing Then
            Close()
            Return
        End If
        ' Keeps the selected tree node fixed while this dialog edits its reader.
        frmMain.tvSystem.Enabled = False
        ' The controller row supplies RedBr to filter the doors, Site to filter the areas, and the
        ' comma-separated TZ string for the time zone grid.
        Dim rowC As DataRow = gdtControlers.Rows.Find(CInt(rowR!Controller))
        lblReaderNumber.Text = rowR!Reader.ToString
        txtName.Text = rowR!Name.ToString
        cboDoor.Items.Clear()

        For Each rowDoors In gdtDoors.Select("Controller = " & rowC!RedBr.ToString)
            cboDoor.Items.Add(rowDoors!Name.ToString)
        Next
        ' Door numbers start at 1, so door 1 selects the first door returned for the controller.
        ' An out-of-range index throws and is skipped.
        cboDoor.SelectedIndex = CInt(rowR!Door) - 1
        cbBypassAPB.Checked = rowR!BypassAPB

        cbWiegand.SelectedValue = CInt(rowR!WType)

        'Areas
        cboAreaEnter.Items.Clear()
        cboAreaExit.Items.Clear()
        ' Both area combos get the same list of areas for the controller's site. Each combo's text
        ' is set to the area whose RedBr matches AreaEnter or AreaExit, and stays unchanged if
        ' none matches.
        For Each rowA As DataRow In gdtAreas.Select("Site = " & rowC!Site.ToString)
            Dim areaName As String = rowA!Name.ToString
            cboAreaEnter.Items.Add(areaName)
            cboAreaExit.Items.Add(areaName)
            If CInt(rowR!AreaEnter) = CInt(rowA!RedBr) Then cboAreaEnter.Text = areaName
            If CInt(rowR!AreaExit) = CInt(rowA!RedBr) Then cboAreaExit.Text = areaName
        Next

        'Time Zones
        dgvTZ.Rows.Clear()
        ' The TZ string holds four fields per zone, and the first three are shown as name, start
        ' and end. All 24 zones need at least 95 fields. With fewer fields, the rows that would go
        ' past the end fail and are skipped.
        Dim vsplit() As String = Split(rowC!TZ.ToString, ",")
        For X = 0 To 23
            ' FATZ is a bit mask in which zone X+1 is enabled when bit 23-X is set, so the highest
            ' bit is zone 1. For example, FATZ = 8388608 (2^23) enables only zone 1, and FATZ = 1
            ' enables only zone 24.
            dgvTZ.Rows.Add((CInt(rowR!FATZ) And CInt(Math.Pow(2, 23 - X))) > 0, (X + 1).ToString, vsplit(X * 4), vsplit(X * 4 + 1), vsplit(X * 4 + 2))
        Next

        checkAccessByTZ.Checked = CBool(rowR!AccessByTZ)
        ' The check box shows FAByTZ inverted: it is checked when the stored value is False.
        chkFAByTZ.Checked = Not CBool(rowR!FAByTZ)
        dtpAPB.Value = CDate(rowR!APBResetTime)


        txtBadIDNumber.Text = rowR!AccessDeniedAllowed.ToString
        txtDeniedBlockTime.Text = rowR!DeniedBlockTime.ToString
        cboxUsersRequired.Text = rowR!UsersRequired.ToString

        ' The nine-digit pattern zero-pads the serial and inserts literal hyphens, so 12345678 is
        ' shown as 01-23-45-678.
        cboxSerial.Text = Format(CInt(rowR!Serial), "00-00-00-000")

        ' Any buzzer level above 0 counts as on. The exact level is not shown.
        cbBuzzer.Checked = (CInt(rowR!BuzzerLevel) > 0)

        chkSend_Wrong_Finger.Checked = CBool(rowR!SendWrongFinger)
        txtWrong_Finger.Text = rowR!WrongFingerID.ToString
        chkSend_Wrong_Code.Checked = CBool(rowR!SendWrongKeycode)
        txtWrong_Code.Text = rowR!WrongKeycodeID.ToString
        chkSend_A.Checked = CBool(rowR!ASendWiegand)
        chkSendB.Checked = CBool(rowR!BSendWiegand)

        txtA.Text = rowR!AID.ToString
        txtB.Text = rowR!BID.ToString
        ' BackLight bit 0 is the display backlight and bit 1 the keypad backlight. A value of 3
        ' checks both boxes, and 2 checks only the keypad box.
        cbBacklight.Checked = (CByte(rowR!BackLight) And 1) = 1
        cbBacklightKeypad.Checked = (CByte(rowR!BackLight) And 2) = 2
        ' The caption is looked up by the key SupremaSecurityLevel plus the stored level. Only
        ' levels 80 to 82 were added as items.
        cboxSecurity.Text = My.Resources.ResourceManager.GetString("SupremaSecurityLevel" & rowR!SecurityLevel.ToString)
        cboxSensitivity.Text = rowR!Sensitivity.ToString

        cbType.SelectedValue = CInt(rowR!Type)
        cboxEntryModeBio.Text = My.Resources.ResourceManager.GetString("EntryMode" & rowR!EntryMode.ToString)

        ' PIN lengths 0 and 1 have their own radio buttons, and any other stored length shows as
        ' the default.
        Select Case CByte(rowR!PINLength)
            Case 0 : RadioButtonPIN0.Checked = True
            Case 1 : RadioButtonPIN1.Checked = True
            Case Else : RadioButtonPINDefault.Checked = True
        End Select

        ' The stored byte must be 0, 1, 2, 128 or 129 to match a dictionary value.
        comboChannel1.SelectedValue = CByte(rowR!ChannelAssigment1)
        comboChannel2.SelectedValue = CByte(rowR!ChannelAssigment2)
        comboChannel3.SelectedValue = CByte(rowR!ChannelAssigment3)
        comboChannel4.SelectedValue = CByte(rowR!ChannelAssigment4)

        ' An address of 0 means the display is disabled, and the address box still shows 0.
        Dim displayAddress As Byte = CByte(rowR!DisplayAddress)
        checkEnableDisplay.Checked = displayAddress <> 0
        comboDisplayAddress.Text = displayAddress.ToString

        Dim eventExpiryCode As Byte = CByte(rowR!DisplayEventCodeExpiry)
        ' An expiry of 0 means permanent. The text box then gets 5 so it still holds a value if
        ' permanent is unchecked. The card number expiry below uses 3 in the same way.
        If eventExpiryCode = 0 Then
            CheckEventCodePermanent.Checked = True
            txtEventCodeExpiryTime.Text = "5"
        Else
            CheckEventCodePermanent.Checked = False
            txtEventCodeExpiryTime.Text = eventExpiryCode.ToString
        End If

        checkSendCardNumber.Checked = CByte(rowR!DisplaySendCard) > 0

        Dim cardNumberExpiryTime As Byte = CByte(rowR!DisplayCardExpiry)
        If cardNumberExpiryTime = 0 Then
            checkCardNumberPermanent.Checked = True
            txtCardNumberExpiryTime.Text = "3"
        Else
            checkCardNumberPermanent.Checked = False
            txtCardNumberExpiryTime.Text = cardNumberExpiryTime.ToString
        End If

        ' The dialog always opens on the basic tab, whatever tab was selected before.
        tabReader.SelectedTab = tabBasic
    End Sub

    ''' <summary>
    ''' Writes the control values back through SaveChanges, then closes the dialog.
    ''' </summary>
    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        SaveChanges()
        Close()
    End Sub

End Class
