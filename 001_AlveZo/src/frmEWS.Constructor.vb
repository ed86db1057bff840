' Builds and localizes the controller-settings dialog, a form with tabs for basic settings, time
' zones, holidays, advanced options, anti-passback, lift floors and a counter. The constructor
' first copies resource strings into captions and grid headers. It then fills the counter
' relay-action combos from two lists of text/code pairs and stores the caller's arguments. Next it
' adds date and time columns to the grids and binds the type, time-zone and language lists, with
' license checks gating some controls. The time-zone selection handler is attached only after
' binding and is detached again in the Closing handler.
Partial Public Class frmEWS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Display-text/code pairs behind the counter's 0→1 output action combo; the Value is the code
    ''' the combo returns through ValueMember.
    ''' </summary>
    Private listRelayActions1 As New List(Of KeyValuePair(Of String, Integer))
    ''' <summary>
    ''' Copy of the same pairs for the 1→0 combo, so each combo has its own data source object.
    ''' </summary>
    Private listRelayActions2 As New List(Of KeyValuePair(Of String, Integer))

    ''' <summary>
    ''' Detaches the time-zone handler added in the constructor, so later selection changes during
    ''' teardown don't run it.
    ''' </summary>
    Private Sub frmEWS_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler cboTZID.SelectedIndexChanged, AddressOf cboTZDisplayName_SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Takes whether the dialog is for a new controller and that device's serial, then localizes,
    ''' fills and binds every tab before the form is shown.
    ''' </summary>
    Public Sub New(ByVal _blnNewController As Boolean, ByVal _NewDeviceSerial As String)
        InitializeComponent()
        tabBasic.Text = My.Resources.frmEWS_tabBasic_Text
        Label1.Text = My.Resources.frmEWS_Label1_Text
        Label2.Text = My.Resources.frmEWS_Label2_Text
        Label4.Text = My.Resources.frmEWS_Label4_Text
        lblPortal.Text = My.Resources.frmEWS_lblPortal_Text
        lblSite.Text = My.Resources.frmEWS_lblSite_Text
        gbControllerTimeZone.Text = My.Resources.frmEWS_gbControllerTimeZone_Text
        Label24.Text = My.Resources.frmEWS_Label24_Text
        Label23.Text = My.Resources.frmEWS_Label23_Text
        Label13.Text = My.Resources.frmEWS_Label13_Text
        Label19.Text = My.Resources.frmEWS_Label19_Text
        Label17.Text = My.Resources.frmEWS_Label7_Text
        Label15.Text = My.Resources.frmEWS_Label15_Text
        Label14.Text = My.Resources.frmEWS_Label14_Text
        gbLocal.Text = My.Resources.frmEWS_gbLocal_Text
        ' These labels take the already localized text of earlier labels rather than reading
        ' resources again, so they must stay after the lines that set their sources.
        Label3.Text = Label24.Text
        Label33.Text = Label23.Text
        Label6.Text = Label19.Text
        Label11.Text = Label13.Text
        Label7.Text = Label17.Text
        Label9.Text = Label15.Text
        Label10.Text = Label14.Text
        tabTZ.Text = My.Resources.frmEWS_tabTZ_Text
        ' Columns are looked up by designer name. These lines run before the On Error statement
        ' below, so a name missing from the grid makes Columns(name) return Nothing and the
        ' HeaderText assignment throws out of the constructor.
        dgvTZ.Columns("Zone").HeaderText = My.Resources.frmEWS_Zone_HeaderText
        dgvTZ.Columns("TZName").HeaderText = My.Resources.frmEWS_TZName_HeaderText
        dgvTZ.Columns("Holiday").HeaderText = My.Resources.frmEWS_Holiday_HeaderText
        dgvTZ.Columns("Monday").HeaderText = My.Resources.frmEWS_Monday_HeaderText
        dgvTZ.Columns("Tuesday").HeaderText = My.Resources.frmEWS_Tuesday_HeaderText
        dgvTZ.Columns("Wednesday").HeaderText = My.Resources.frmEWS_Wednesday_HeaderText
        dgvTZ.Columns("Thursday").HeaderText = My.Resources.frmEWS_Thursday_HeaderText
        dgvTZ.Columns("Friday").HeaderText = My.Resources.frmEWS_Friday_HeaderText
        dgvTZ.Columns("Saturday").HeaderText = My.Resources.frmEWS_Saturday_HeaderText
        dgvTZ.Columns("Sunday").HeaderText = My.Resources.frmEWS_Sunday_HeaderText
        tabHolidays.Text = My.Resources.frmEWS_tabHolidays_Text
        dgvHolidays.Columns("DataGridViewTextBoxColumn1").HeaderText = My.Resources.frmEWS_DataGridViewTextBoxColumn1_HeaderText
        dgvHolidays.Columns("DataGridViewTextBoxColumn2").HeaderText = My.Resources.frmEWS_DataGridViewTextBoxColumn2_HeaderText
        dgvHolidays.Columns("DataGridViewCheckBoxColumn1").HeaderText = My.Resources.RepeatEachYear
        lblHR.Text = My.Resources.HolidaysFirmware
        colEnableHR.HeaderText = My.Resources.frmFI_lblEnable_Text
        colHRName.HeaderText = My.Resources.HolidayRanges
        colHRRepeat.HeaderText = My.Resources.RepeatEachYear
        tabAdvanced.Text = My.Resources.frmEWS_tabAdvanced_Text
        lblUserMemory.Text = My.Resources.frmEWS_lblUserMemory_Text
        btnChangeRatio.Text = My.Resources.frmEWS_btnChangeRatio_Text
        cbRecycle.Text = My.Resources.frmEWS_cbRecycle_Text
        chkDisable_Communication.Text = My.Resources.frmEWS_chkDisable_Communication_Text
        lblMantrap.Text = My.Resources.frmEWS_lblMantrap_Text
        chkGlobalFire.Text = My.Resources.frmEWS_chkGlobalFire_Text
        lblDisplayLanguage.Text = My.Resources.DisplayLanguage
        tabAPB.Text = My.Resources.frmEWS_tabAPB_Text
        groupAPB1.Text = My.Resources.frmEWS_groupAPB1_Text
        groupEntry1.Text = My.Resources.frmEWS_groupEntry1_Text
        Label20.Text = My.Resources.frmEWS_Label20_Text
        Label5.Text = My.Resources.frmEWS_Label5_Text
        Label26.Text = My.Resources.frmEWS_Label26_Text
        groupAPB_FI1.Text = My.Resources.frmEWS_groupAPB_FI1_Text
        cbResetAPBonPower1.Text = My.Resources.frmEWS_cbResetAPBonPower1_Text
        lblGAPBInfo.Text = My.Resources.frmEWS_lblGAPBInfo_Text
        groupAPB2.Text = My.Resources.frmEWS_groupAPB2_Text
        groupEntry2.Text = groupEntry1.Text
        Label21.Text = Label20.Text
        Label8.Text = Label5.Text
        Label27.Text = Label26.Text
        groupAPB_FI2.Text = My.Resources.frmEWS_groupAPB_FI2_Text
        cbResetAPBonPower2.Text = My.Resources.frmEWS_cbResetAPBonPower2_Text
        lblLiftNotAvailable.Text = My.Resources.LiftFirmware
        tabFloors.Text = My.Resources.LiftControl
        chkLift.Text = My.Resources.Enableliftcontrol
        lblLiftRelayTime.Text = My.Resources.lblLiftRelayTime
        colUnit.HeaderText = My.Resources.IOBoardAdress
        colOutput.HeaderText = My.Resources.Relay
        colFloorName.HeaderText = My.Resources.FloorName
        lblIOBoardsAddressSetting.Text = My.Resources.lblIOBoardsAddressSetting
        ' Each IO board address drives eight floors: board n covers floors 8(n−1)+1 to 8n, e.g.
        ' board 3 gives 17 to 24.
        lblFloor1to8.Text = "1 (" + My.Resources.Floor + " 1-8)"
        lblFloor9to16.Text = "2 (" + My.Resources.Floor + " 9-16)"
        lblFloor17to24.Text = "3 (" + My.Resources.Floor + " 17-24)"
        lblFloor25to32.Text = "4 (" + My.Resources.Floor + " 25-32)"
        tabCounter.Text = My.Resources.Counter
        lblCounterResetTime.Text = My.Resources.CounterResetTime
        lblCounterResetDays.Text = My.Resources.CounterResetDays
        checkCounterResetDay1.Text = My.Resources.frmEWS_Monday_HeaderText
        checkCounterResetDay2.Text = My.Resources.frmEWS_Tuesday_HeaderText
        checkCounterResetDay3.Text = My.Resources.frmEWS_Wednesday_HeaderText
        checkCounterResetDay4.Text = My.Resources.frmEWS_Thursday_HeaderText
        checkCounterResetDay5.Text = My.Resources.frmEWS_Friday_HeaderText
        checkCounterResetDay6.Text = My.Resources.frmEWS_Saturday_HeaderText
        checkCounterResetDay7.Text = My.Resources.frmEWS_Sunday_HeaderText
        checkCounterResetDay8.Text = My.Resources.frmEWS_Holiday_HeaderText
        checkCounterResetByInput.Text = My.Resources.CounterResetByInput
        rbCounterResetByInput1.Text = My.Resources.strFreeInput1
        rbCounterResetByInput2.Text = My.Resources.strFreeInput2
        lblCounterTreshold.Text = My.Resources.CounterTreshold
        lblCounterTresholdRelay.Text = My.Resources.CounterTresholdRelay
        checkCounterTresholdRelay1.Text = My.Resources.strFreeOutput1
        checkCounterTresholdRelay2.Text = My.Resources.strFreeOutput2
        lblCounterBlockReader1.Text = My.Resources.CounterBlockReader1
        checkCounterBlockUsersWithAPB.Text = My.Resources.CounterBlockAPBUsers
        checkCounterBlockUsersWithoutAPB.Text = My.Resources.CounterBlockNoAPBUsers
        lblCountUsers.Text = My.Resources.CounterCountUsers
        checkCounterCountUsersWithAPB.Text = My.Resources.CounterCountAPBUsers
        checkCounterCountUsersWithoutAPB.Text = My.Resources.CounterCountNoAPBUsers1
        lblCounter0to1OutputAction.Text = My.Resources.Counter0to1Action
        lblCounter1to0OutputAction.Text = My.Resources.Counter1to0Action
        checkCounterDisplay.Text = My.Resources.CounterSendToDisplay


        ' Seven actions with codes 0 to 6: 0 means none, 1 and 4 use the frmFI_Label8_Text caption
        ' with 1 or 2, 2/3 turn free output 1 on/off, and 5/6 do the same for free output 2.
        listRelayActions1.Add(New KeyValuePair(Of String, Integer)(My.Resources.strNone, 0))
        listRelayActions1.Add(New KeyValuePair(Of String, Integer)(My.Resources.frmFI_Label8_Text + " 1", 1))
        listRelayActions1.Add(New KeyValuePair(Of String, Integer)(My.Resources.TurnON + " " + My.Resources.strFreeOutput1, 2))
        listRelayActions1.Add(New KeyValuePair(Of String, Integer)(My.Resources.TurnOFF + " " + My.Resources.strFreeOutput1, 3))
        listRelayActions1.Add(New KeyValuePair(Of String, Integer)(My.Resources.frmFI_Label8_Text + " 2", 4))
        listRelayActions1.Add(New KeyValuePair(Of String, Integer)(My.Resources.TurnON + " " + My.Resources.strFreeOutput2, 5))
        listRelayActions1.Add(New KeyValuePair(Of String, Integer)(My.Resources.TurnOFF + " " + My.Resources.strFreeOutput2, 6))
        ' KeyValuePair is a structure, so AddRange copies the entries into a separate list.
        ' Binding both combos to one list object would share one currency manager in the form's
        ' BindingContext, and changing one combo would move the other.
        listRelayActions2.AddRange(listRelayActions1)
        comboCounter0to1OutputAction.DataSource = listRelayActions1
        comboCounter0to1OutputAction.DisplayMember = "Key"
        comboCounter0to1OutputAction.ValueMember = "Value"
        ' Index 0 is the "none" entry, so both actions start with code 0 until saved values are
        ' loaded.
        comboCounter0to1OutputAction.SelectedIndex = 0

        comboCounter1to0OutputAction.DataSource = listRelayActions2
        comboCounter1to0OutputAction.DisplayMember = "Key"
        comboCounter1to0OutputAction.ValueMember = "Value"
        comboCounter1to0OutputAction.SelectedIndex = 0
        comboCounterDisplay.Text = "1"

        btnChange.Text = My.Resources.frmAccessLevel_btnChange_Text
        ' From here to the end of the constructor any runtime error is ignored and execution
        ' continues with the next statement, e.g. an image key missing from ilIkoni or an index
        ' past the end of gstrLanguageFull.
        On Error Resume Next
        ' Kept in form fields so other members of the form can tell a new controller from an
        ' existing one.
        blnNewController = _blnNewController
        NewDeviceSerial = _NewDeviceSerial

        tabEWS.ImageList = ilIkoni
        tabBasic.ImageKey = "Controler1"
        tabTZ.ImageKey = "TimeZone"
        tabHolidays.ImageKey = "Holiday"
        tabAdvanced.ImageKey = "Setup"
        tabAPB.ImageKey = "Access"
        tabCounter.ImageKey = "Counter"

        ' Appended after the designer columns, so the date column is the last one in the holidays
        ' grid.
        Dim calCol As New CalendarColumn
        calCol.HeaderText = My.Resources.Day1
        dgvHolidays.Columns.Add(calCol)

        Dim timeCol As New TimeColumn
        timeCol.HeaderText = My.Resources.Begin
        timeCol.Width = 60
        ' Inserting Begin at 2 and then End at 3 puts them side by side: columns [A, B, C…] become
        ' [A, B, Begin, C…] and then [A, B, Begin, End, C…].
        dgvTZ.Columns.Insert(2, timeCol)

        Dim timeCol1 As New TimeColumn
        timeCol1.HeaderText = My.Resources.End1
        timeCol1.Width = 60
        dgvTZ.Columns.Insert(3, timeCol1)

        ' The type combo lists names in the order of glistControllerTypes.
        For Each ct As stControllerType In glistControllerTypes
            cbType.Items.Add(ct.Name)
        Next
        ' Setting DataSource selects the first time zone and raises SelectedIndexChanged. The
        ' handler is attached only afterwards, so that initial selection doesn't run it.
        cboTZID.DataSource = glistTimeZones
        cboTZID.DisplayMember = "DisplayName"
        cboTZID.ValueMember = "ID"

        AddHandler cboTZID.SelectedIndexChanged, AddressOf cboTZDisplayName_SelectedIndexChanged

        ' Start and end date columns are named so other code can reach them through dgvHR.Columns
        ' by name.
        Dim calColTo As New CalendarColumn
        calColTo.Name = "colHRStart"
        calColTo.HeaderText = My.Resources.StartDate
        calColTo.Width = 80
        dgvHR.Columns.Add(calColTo)

        Dim calColSlaveDO As New CalendarColumn
        calColSlaveDO.Name = "colHREnd"
        calColSlaveDO.HeaderText = My.Resources.EndDate
        calColSlaveDO.Width = 80
        dgvHR.Columns.Add(calColSlaveDO)

        ' Under a Lite license the floor table and the global fire option stay visible but can't
        ' be edited.
        tlpFloors.Enabled = MELNEZOLicense <> LicenseTypes.Lite
        chkGlobalFire.Enabled = MELNEZOLicense <> LicenseTypes.Lite

        ' The loop starts at index 1, so entry 0 of gstrLanguageFull is never offered. With four
        ' entries, indices 1 to 3 are added.
        For i As Integer = 1 To gstrLanguageFull.Length - 1
            ComboDisplayLanguage.Items.Add(gstrLanguageFull(i))
        Next

        ' Entry 1 is the first item added, so this shows the first listed language. If the array
        ' has fewer than two entries, the loop adds nothing and this index fails, and the error is
        ' ignored under On Error Resume Next.
        ComboDisplayLanguage.Text = gstrLanguageFull(1)


    End Sub
End Class
