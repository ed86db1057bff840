Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents scLeft As SplitContainer
    Friend WithEvents tvSystem As TreeView
    Friend WithEvents tvUsers As TreeView
    Friend WithEvents scMain As SplitContainer
    Friend WithEvents scRightPanel As SplitContainer
    Friend WithEvents scEvents As SplitContainer
    Friend WithEvents sfdgvEvents As Syncfusion.WinForms.DataGrid.SfDataGrid
    Friend WithEvents tlpUserEvent As TableLayoutPanel
    Friend WithEvents picFoto As PictureBox
    Friend WithEvents lblUserName As Label
    Friend WithEvents lblAL As Label
    Friend WithEvents lblDepartment As Label
    Friend WithEvents lblValFrom As Label
    Friend WithEvents lblValTo As Label
    Friend WithEvents lblPrivateMobile As Label
    Friend WithEvents cbAPB As CheckBox
    Friend WithEvents cboxSingleEntry As CheckBox
    Friend WithEvents Detail11 As Label
    Friend WithEvents lblEUserName As Label
    Friend WithEvents Detail1 As Label
    Friend WithEvents Detail3 As Label
    Friend WithEvents Detail5 As Label
    Friend WithEvents lblWorkMobile As Label
    Friend WithEvents lblWorkemail As Label
    Friend WithEvents lblEmployeeID As Label
    Friend WithEvents Detail6 As Label
    Friend WithEvents Detail4 As Label
    Friend WithEvents lblWorkFax As Label
    Friend WithEvents lblEAL As Label
    Friend WithEvents lblWorkPhone As Label
    Friend WithEvents lblEDepartment As Label
    Friend WithEvents Detail2 As Label
    Friend WithEvents lblJobTitle As Label
    Friend WithEvents lblEValFrom As Label
    Friend WithEvents lblEValTo As Label
    Friend WithEvents lblID As Label
    Friend WithEvents lblTime As Label
    Friend WithEvents lblReader As Label
    Friend WithEvents lblEvent As Label
    Friend WithEvents lblETime As Label
    Friend WithEvents lblEControler As Label
    Friend WithEvents lblEReader As Label
    Friend WithEvents lblEEvent As Label
    Friend WithEvents tlpEventNavigation As TableLayoutPanel
    Friend WithEvents lblCurrentEvent As Label
    Friend WithEvents lblEventsNavigationEnd As Label
    Friend WithEvents lblEventsNavigationForward10 As Label
    Friend WithEvents lblEventsNavigationForward As Label
    Friend WithEvents lblEventsNavigationBack As Label
    Friend WithEvents lblEventsNavigationBack10 As Label
    Friend WithEvents lblEventsNavigationStart As Label
    Friend WithEvents lblClearEventsDetails As Label
    Friend WithEvents lblUserEdit As Label
    Friend WithEvents lblEID As Label
    Friend WithEvents dgvScenariosEvents As DataGridView
    Friend WithEvents ColScenarioEvent As DataGridViewTextBoxColumn
    Friend WithEvents cmsReaderItem As ContextMenuStrip
    Friend WithEvents tsmiReaderItemProperties As ToolStripMenuItem
    Friend WithEvents tsmiReader_Online As ToolStripMenuItem
    Friend WithEvents tsmiReader_Firmware_Update As ToolStripMenuItem
    Friend WithEvents tsmiReader_Read_Properties As ToolStripMenuItem
    Friend WithEvents tsmiReader_Send_Configuration As ToolStripMenuItem
    Friend WithEvents tsmiCalibrate As ToolStripMenuItem
    Friend WithEvents tsmiMemoryStatus As ToolStripMenuItem
    Friend WithEvents tsmiDeleteAllFingerprints As ToolStripMenuItem
    Friend WithEvents tsmiUploadUsersToReader As ToolStripMenuItem
    Friend WithEvents tsmiDeletePendingUpdatesReader As ToolStripMenuItem
    Friend WithEvents tsmiDeleteExpiredUsersFromReader As ToolStripMenuItem
    Friend WithEvents cmsPortals As ContextMenuStrip
    Friend WithEvents tsmiAddPortal As ToolStripMenuItem
    Friend WithEvents tsmiSearchPortals As ToolStripMenuItem
    Friend WithEvents tsmiRefreshOnlineStatus As ToolStripMenuItem
    Friend WithEvents mnuMain As MenuStrip
    Friend WithEvents mnuFile As ToolStripMenuItem
    Friend WithEvents tsmiOpenLogsFolder As ToolStripMenuItem
    Friend WithEvents tsmiExit As ToolStripMenuItem
    Friend WithEvents mnuView As ToolStripMenuItem
    Friend WithEvents tsmiClear_Events As ToolStripMenuItem
    Friend WithEvents tsmiClearEventsFilters As ToolStripMenuItem
    Friend WithEvents tsmiSaveEventsFilter As ToolStripMenuItem
    Friend WithEvents tsmiSaveAsDefaultEventFilter As ToolStripMenuItem
    Friend WithEvents tsmiLoadEventsFilter As ToolStripMenuItem
    Friend WithEvents mnuDatabase As ToolStripMenuItem
    Friend WithEvents tsmiDeleteEvents As ToolStripMenuItem
    Friend WithEvents tsmiBackupDatabase As ToolStripMenuItem
    Friend WithEvents mnuSettings As ToolStripMenuItem
    Friend WithEvents tsmiWiegand As ToolStripMenuItem
    Friend WithEvents tsmiSystem_Parameters As ToolStripMenuItem
    Friend WithEvents tsmiWebReport As ToolStripMenuItem
    Friend WithEvents tsmiAutomaticFireReportPrinting As ToolStripMenuItem
    Friend WithEvents tsmiScheduled_Tasks As ToolStripMenuItem
    Friend WithEvents tsmiMailSettings As ToolStripMenuItem
    Friend WithEvents tsmiImportExport As ToolStripMenuItem
    Friend WithEvents tsmiImport As ToolStripMenuItem
    Friend WithEvents tsmiExport As ToolStripMenuItem
    Friend WithEvents tsmiExcelTemplate As ToolStripMenuItem
    Friend WithEvents tsmiClientParameters As ToolStripMenuItem
    Friend WithEvents tsmiPendingUpdates As ToolStripMenuItem
    Friend WithEvents tsmiServers As ToolStripMenuItem
    Friend WithEvents tsmiRestartServer As ToolStripMenuItem
    Friend WithEvents tsmiScenarios As ToolStripMenuItem
    Friend WithEvents TsmiQRCode As ToolStripMenuItem
    Friend WithEvents tsmiBiometry As ToolStripMenuItem
    Friend WithEvents tsmiMemoryStatusMainMenu As ToolStripMenuItem
    Friend WithEvents tsmiDeleteExpiredUsersFromAllReaders As ToolStripMenuItem
    Friend WithEvents tsmiRunScenarios As ToolStripMenuItem
    Friend WithEvents tsmiCardPrinting As ToolStripMenuItem
    Friend WithEvents tsmiPrintCards As ToolStripMenuItem
    Friend WithEvents tsmiCardDesign As ToolStripMenuItem
    Friend WithEvents tsmiLanguage As ToolStripMenuItem
    Friend WithEvents tsmiEnglish As ToolStripMenuItem
    Friend WithEvents tsmiItalian As ToolStripMenuItem
    Friend WithEvents tsmiSpanish As ToolStripMenuItem
    Friend WithEvents tsmiDuch As ToolStripMenuItem
    Friend WithEvents tsmiFrench As ToolStripMenuItem
    Friend WithEvents tsmiGerman As ToolStripMenuItem
    Friend WithEvents tsmiMakedonski As ToolStripMenuItem
    Friend WithEvents tsmiCeski As ToolStripMenuItem
    Friend WithEvents tsmiPolski As ToolStripMenuItem
    Friend WithEvents tsmiPortugal As ToolStripMenuItem
    Friend WithEvents tsmiHelp As ToolStripMenuItem
    Friend WithEvents tsmiContents As ToolStripMenuItem
    Friend WithEvents tsmiAboutMELNEZO As ToolStripMenuItem
    Friend WithEvents BtnCheckUpdates As ToolStripMenuItem
    Friend WithEvents tsmiServerName As ToolStripMenuItem
    Friend WithEvents tsmiConnectToServer As ToolStripMenuItem
    Friend WithEvents tsmiDisconnect As ToolStripMenuItem
    Friend WithEvents tsmiHardwareCommunication As ToolStripMenuItem
    Friend WithEvents cmsPortal As ContextMenuStrip
    Friend WithEvents tsmiAddController As ToolStripMenuItem
    Friend WithEvents tsmiAddEWS As ToolStripMenuItem
    Friend WithEvents tsmiEditPortal As ToolStripMenuItem
    Friend WithEvents tsmiDeletePortal As ToolStripMenuItem
    Friend WithEvents tsmiSearchControllers As ToolStripMenuItem
    Friend WithEvents tsmiPortal_Firmware_Uppdate As ToolStripMenuItem
    Friend WithEvents tsmiStartPullingPortal As ToolStripMenuItem
    Friend WithEvents tsmiStopPullingPortal As ToolStripMenuItem
    Friend WithEvents cmsController As ContextMenuStrip
    Friend WithEvents tsmiControllerProperties As ToolStripMenuItem
    Friend WithEvents tsmiStartPool As ToolStripMenuItem
    Friend WithEvents tsmiStopPool As ToolStripMenuItem
    Friend WithEvents tsmiConfigure As ToolStripMenuItem
    Friend WithEvents tsmiControllerSetTime As ToolStripMenuItem
    Friend WithEvents tsmiReloadKeys As ToolStripMenuItem
    Friend WithEvents tsmiControlerDelete As ToolStripMenuItem
    Friend WithEvents tsmiController_Firmware_Uppdate As ToolStripMenuItem
    Friend WithEvents tsmiController_Check_online As ToolStripMenuItem
    Friend WithEvents tsmiController_Read_Settings As ToolStripMenuItem
    Friend WithEvents tsmiController_ResetAPB As ToolStripMenuItem
    Friend WithEvents tsmiDeletePendingUpdatesController As ToolStripMenuItem
    Friend WithEvents tsmiCopySettingsToOtherControllers As ToolStripMenuItem
    Friend WithEvents tsmiSetCounter As ToolStripMenuItem
    Friend WithEvents tsmiGetCounter As ToolStripMenuItem
    Friend WithEvents ssStatus As StatusStrip
    Friend WithEvents tsslLogin As ToolStripStatusLabel
    Friend WithEvents tssEventsConnected As ToolStripStatusLabel
    Friend WithEvents tssConnectedClients As ToolStripStatusLabel
    Friend WithEvents tssPendingUpdates As ToolStripStatusLabel
    Friend WithEvents tsslLicense As ToolStripStatusLabel
    Friend WithEvents pbLoadingTables As ToolStripProgressBar
    Friend WithEvents tsslHelp As ToolStripStatusLabel
    Friend WithEvents tsslStopSound As ToolStripStatusLabel
    Friend WithEvents cmsDoorItem As ContextMenuStrip
    Friend WithEvents tsmiDoorItemProperties As ToolStripMenuItem
    Friend WithEvents tsmiDoorItemOpen As ToolStripMenuItem
    Friend WithEvents tsmiDoorItemLock As ToolStripMenuItem
    Friend WithEvents tsmiDoorItemUnlock As ToolStripMenuItem
    Friend WithEvents cmsFreeInputItem As ContextMenuStrip
    Friend WithEvents tsmiFreeInputProperties As ToolStripMenuItem
    Friend WithEvents cmsFreeOutput As ContextMenuStrip
    Friend WithEvents tsmiFreeOutputProperties As ToolStripMenuItem
    Friend WithEvents tsmiFreeOutputEnable As ToolStripMenuItem
    Friend WithEvents tsmiFreeOutputDisable As ToolStripMenuItem
    Friend WithEvents tsmiFreeOutputActivate As ToolStripMenuItem
    Friend WithEvents tsmiOutputON As ToolStripMenuItem
    Friend WithEvents tsmiOutputOFF As ToolStripMenuItem
    Friend WithEvents cmsOperators As ContextMenuStrip
    Friend WithEvents tsmiOperatorsAdd As ToolStripMenuItem
    Friend WithEvents cmsOperator As ContextMenuStrip
    Friend WithEvents tsmiOperatorProperties As ToolStripMenuItem
    Friend WithEvents tsmiChangeOperatorPassword As ToolStripMenuItem
    Friend WithEvents tsmiDeleteOperator As ToolStripMenuItem
    Friend WithEvents cmsArea As ContextMenuStrip
    Friend WithEvents tsmiAreaProperties As ToolStripMenuItem
    Friend WithEvents tsmiAreaDelete As ToolStripMenuItem
    Friend WithEvents cmsSite As ContextMenuStrip
    Friend WithEvents tsmiSiteProperties As ToolStripMenuItem
    Friend WithEvents tsmiSiteAddArea As ToolStripMenuItem
    Friend WithEvents tsmiSiteDelete As ToolStripMenuItem
    Friend WithEvents tsmiRiseSiteFire As ToolStripMenuItem
    Friend WithEvents tsmiResetSiteFire As ToolStripMenuItem
    Friend WithEvents tsmiMuster As ToolStripMenuItem
    Friend WithEvents cmsSites As ContextMenuStrip
    Friend WithEvents tsmiSiteAddSite As ToolStripMenuItem
    Friend WithEvents cmsAccessLevels As ContextMenuStrip
    Friend WithEvents tsmiAccessLevelAddAL As ToolStripMenuItem
    Friend WithEvents cmsAccessLevel As ContextMenuStrip
    Friend WithEvents tsmiALProperties As ToolStripMenuItem
    Friend WithEvents tsmiALDelete As ToolStripMenuItem
    Friend WithEvents cmsDepartments As ContextMenuStrip
    Friend WithEvents tsmiDepartments_Add As ToolStripMenuItem
    Friend WithEvents cmsDepartment As ContextMenuStrip
    Friend WithEvents tsmiDepartment_Edit As ToolStripMenuItem
    Friend WithEvents tsmiDepartment_Delete As ToolStripMenuItem
    Friend WithEvents cmsWorkGroups As ContextMenuStrip
    Friend WithEvents tsmiAddWorkgroup As ToolStripMenuItem
    Friend WithEvents cmsWorkgroup As ContextMenuStrip
    Friend WithEvents tsmiWorkgroupProperties As ToolStripMenuItem
    Friend WithEvents tsmiWorkgroup_AddShift As ToolStripMenuItem
    Friend WithEvents tsmiWorkgroup_Delete As ToolStripMenuItem
    Friend WithEvents cmsShift As ContextMenuStrip
    Friend WithEvents tsmiShift_Properties As ToolStripMenuItem
    Friend WithEvents tsmiShift_Delete As ToolStripMenuItem
    Friend WithEvents cmsTAHolidays As ContextMenuStrip
    Friend WithEvents tsmiHolidayTA_Add As ToolStripMenuItem
    Friend WithEvents cmsTAHolidaysItem As ContextMenuStrip
    Friend WithEvents tsmiTAHolidaysItemProperties As ToolStripMenuItem
    Friend WithEvents tsmiTAHolidaysItemDelete As ToolStripMenuItem
    Friend WithEvents cmsMaps As ContextMenuStrip
    Friend WithEvents tsmiAddMap As ToolStripMenuItem
    Friend WithEvents cmsMap As ContextMenuStrip
    Friend WithEvents tsmiShowMap As ToolStripMenuItem
    Friend WithEvents tsmiMapProperties As ToolStripMenuItem
    Friend WithEvents tsmiDeleteMap As ToolStripMenuItem
    Friend WithEvents cmsGAPBs As ContextMenuStrip
    Friend WithEvents tsmiAddGAPB As ToolStripMenuItem
    Friend WithEvents cmsGAPB As ContextMenuStrip
    Friend WithEvents tsmiGAPBProperties As ToolStripMenuItem
    Friend WithEvents tsmiGAPBDelete As ToolStripMenuItem
    Friend WithEvents tsmiEnableGAPB As ToolStripMenuItem
    Friend WithEvents tsmiDisableGAPB As ToolStripMenuItem
    Friend WithEvents tsmiResetGAPB As ToolStripMenuItem
    Friend WithEvents tscMain As ToolStripContainer
    Friend WithEvents tsBottom As ToolStrip
    Friend WithEvents tsLabelBottom As ToolStripLabel
    Friend WithEvents tsLeft As ToolStrip
    Friend WithEvents tsLabelLeft As ToolStripLabel
    Friend WithEvents tsRight As ToolStrip
    Friend WithEvents tslabelRight As ToolStripLabel
    Friend WithEvents tsTop As ToolStrip
    Friend WithEvents tsbtnUsers As ToolStripButton
    Friend WithEvents tsbtnFindUser As ToolStripButton
    Friend WithEvents tsbtnAccessReport As ToolStripButton
    Friend WithEvents tsbtnFireReport As ToolStripButton
    Friend WithEvents tsbtnTAReport As ToolStripButton
    Friend WithEvents tsbtnPanelAll As ToolStripButton
    Friend WithEvents tsbtnPanelEventDetais As ToolStripButton
    Friend WithEvents tsbtnPanelEvents As ToolStripButton
    Friend WithEvents tsbtnPanelUsers As ToolStripButton
    Friend WithEvents tsbtnPanelHardware As ToolStripButton
    Friend WithEvents tsReports As ToolStrip
    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents cmsPortalsFromToolstrip As ContextMenuStrip
    Friend WithEvents tsmiPortalStartPoolToolstrip As ToolStripMenuItem
    Friend WithEvents tsmiPortalStopPoolToolstrip As ToolStripMenuItem
    Friend WithEvents cmsControllerFromToolstrip As ContextMenuStrip
    Friend WithEvents tsmiControlerResetAPBFromToolbar As ToolStripMenuItem
    Friend WithEvents tsmiSetCounterFromToolbar As ToolStripMenuItem
    Friend WithEvents tsmiGetCounterFromToolbar As ToolStripMenuItem
    Friend WithEvents cmsDoorFromToolstrip As ContextMenuStrip
    Friend WithEvents tsmiDoorOpenFromToolstrip As ToolStripMenuItem
    Friend WithEvents tsmiDoorLockFromToolstrip As ToolStripMenuItem
    Friend WithEvents tsmiDoorUnlockFromToolstrip As ToolStripMenuItem
    Friend WithEvents cmsOutputFromToolbar As ContextMenuStrip
    Friend WithEvents tsmiOutputEnableFromToolbar As ToolStripMenuItem
    Friend WithEvents tsmiOutputDisableFromToolbar As ToolStripMenuItem
    Friend WithEvents tsmiOutputActivateFromToolbar As ToolStripMenuItem
    Friend WithEvents tsmiOutputONFromToolbar As ToolStripMenuItem
    Friend WithEvents tsmiOutputOFFFromToolbar As ToolStripMenuItem
    Friend WithEvents cmsSiteFromToolbar As ContextMenuStrip
    Friend WithEvents tsmiSiteRiseFireFromToolbar As ToolStripMenuItem
    Friend WithEvents tsmiSiteResetFireFromToolbar As ToolStripMenuItem
    Friend WithEvents tsmiSiteMusterReportFromToolbar As ToolStripMenuItem
    Friend WithEvents cmsGAPBFromToolstrip As ContextMenuStrip
    Friend WithEvents tsmiGAPBEnableFromToolstrip As ToolStripMenuItem
    Friend WithEvents tsmiGAPBDisableFromToolstrip As ToolStripMenuItem
    Friend WithEvents tsmiGAPBResetFromToolstrip As ToolStripMenuItem
    Friend WithEvents cmsMapFromToolstrip As ContextMenuStrip
    Friend WithEvents tsmiMapShowFromToolstrip As ToolStripMenuItem
    Friend WithEvents cmsDeleteButton As ContextMenuStrip
    Friend WithEvents tsmiDeleteToolstripButton As ToolStripMenuItem
    Friend WithEvents cmsVideoSystems As ContextMenuStrip
    Friend WithEvents tsmiAddVideoSystem As ToolStripMenuItem
    Friend WithEvents cmsVideoSystem As ContextMenuStrip
    Friend WithEvents tsmiVideoSystemProperties As ToolStripMenuItem
    Friend WithEvents tsmiVideoSystemDelete As ToolStripMenuItem
    Friend WithEvents tsmiVideoSystemAddCamera As ToolStripMenuItem
    Friend WithEvents cmsCamera As ContextMenuStrip
    Friend WithEvents tsmiCameraRemoveCamera As ToolStripMenuItem
    Friend WithEvents cmsCameraFromToolstrip As ContextMenuStrip
    Friend WithEvents cmsReaderFromToolstrip As ContextMenuStrip
    Friend WithEvents tsmiAlbanian As ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridDateTimeColumn1 As Syncfusion.WinForms.DataGrid.GridDateTimeColumn = New Syncfusion.WinForms.DataGrid.GridDateTimeColumn()
        Dim GridDateTimeColumn2 As Syncfusion.WinForms.DataGrid.GridDateTimeColumn = New Syncfusion.WinForms.DataGrid.GridDateTimeColumn()
        Dim GridTextColumn1 As Syncfusion.WinForms.DataGrid.GridTextColumn = New Syncfusion.WinForms.DataGrid.GridTextColumn()
        Dim GridTextColumn2 As Syncfusion.WinForms.DataGrid.GridTextColumn = New Syncfusion.WinForms.DataGrid.GridTextColumn()
        Dim GridTextColumn3 As Syncfusion.WinForms.DataGrid.GridTextColumn = New Syncfusion.WinForms.DataGrid.GridTextColumn()
        Dim GridTextColumn4 As Syncfusion.WinForms.DataGrid.GridTextColumn = New Syncfusion.WinForms.DataGrid.GridTextColumn()
        Dim GridImageColumn1 As Syncfusion.WinForms.DataGrid.GridImageColumn = New Syncfusion.WinForms.DataGrid.GridImageColumn()
        Dim GridImageColumn2 As Syncfusion.WinForms.DataGrid.GridImageColumn = New Syncfusion.WinForms.DataGrid.GridImageColumn()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.scLeft = New System.Windows.Forms.SplitContainer()
        Me.tvSystem = New System.Windows.Forms.TreeView()
        Me.tvUsers = New System.Windows.Forms.TreeView()
        Me.scMain = New System.Windows.Forms.SplitContainer()
        Me.scRightPanel = New System.Windows.Forms.SplitContainer()
        Me.scEvents = New System.Windows.Forms.SplitContainer()
        Me.sfdgvEvents = New Syncfusion.WinForms.DataGrid.SfDataGrid()
        Me.tlpUserEvent = New System.Windows.Forms.TableLayoutPanel()
        Me.picFoto = New System.Windows.Forms.PictureBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblAL = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.lblValFrom = New System.Windows.Forms.Label()
        Me.lblValTo = New System.Windows.Forms.Label()
        Me.lblPrivateMobile = New System.Windows.Forms.Label()
        Me.cbAPB = New System.Windows.Forms.CheckBox()
        Me.cboxSingleEntry = New System.Windows.Forms.CheckBox()
        Me.Detail11 = New System.Windows.Forms.Label()
        Me.lblEUserName = New System.Windows.Forms.Label()
        Me.Detail1 = New System.Windows.Forms.Label()
        Me.Detail3 = New System.Windows.Forms.Label()
        Me.Detail5 = New System.Windows.Forms.Label()
        Me.lblWorkMobile = New System.Windows.Forms.Label()
        Me.lblWorkemail = New System.Windows.Forms.Label()
        Me.lblEmployeeID = New System.Windows.Forms.Label()
        Me.Detail6 = New System.Windows.Forms.Label()
        Me.Detail4 = New System.Windows.Forms.Label()
        Me.lblWorkFax = New System.Windows.Forms.Label()
        Me.lblEAL = New System.Windows.Forms.Label()
        Me.lblWorkPhone = New System.Windows.Forms.Label()
        Me.lblEDepartment = New System.Windows.Forms.Label()
        Me.Detail2 = New System.Windows.Forms.Label()
        Me.lblJobTitle = New System.Windows.Forms.Label()
        Me.lblEValFrom = New System.Windows.Forms.Label()
        Me.lblEValTo = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblReader = New System.Windows.Forms.Label()
        Me.lblEvent = New System.Windows.Forms.Label()
        Me.lblETime = New System.Windows.Forms.Label()
        Me.lblEControler = New System.Windows.Forms.Label()
        Me.lblEReader = New System.Windows.Forms.Label()
        Me.lblEEvent = New System.Windows.Forms.Label()
        Me.tlpEventNavigation = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCurrentEvent = New System.Windows.Forms.Label()
        Me.lblEventsNavigationEnd = New System.Windows.Forms.Label()
        Me.lblEventsNavigationForward10 = New System.Windows.Forms.Label()
        Me.lblEventsNavigationForward = New System.Windows.Forms.Label()
        Me.lblEventsNavigationBack = New System.Windows.Forms.Label()
        Me.lblEventsNavigationBack10 = New System.Windows.Forms.Label()
        Me.lblEventsNavigationStart = New System.Windows.Forms.Label()
        Me.lblClearEventsDetails = New System.Windows.Forms.Label()
        Me.lblUserEdit = New System.Windows.Forms.Label()
        Me.lblEID = New System.Windows.Forms.Label()
        Me.dgvScenariosEvents = New System.Windows.Forms.DataGridView()
        Me.ColScenarioEvent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsReaderItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiReaderItemProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReader_Online = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReader_Firmware_Update = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReader_Read_Properties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReader_Send_Configuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCalibrate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMemoryStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteAllFingerprints = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUploadUsersToReader = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeletePendingUpdatesReader = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteExpiredUsersFromReader = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPortals = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddPortal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSearchPortals = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRefreshOnlineStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenLogsFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiClear_Events = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiClearEventsFilters = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveEventsFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveAsDefaultEventFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLoadEventsFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteEvents = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBackupDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWiegand = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSystem_Parameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWebReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAutomaticFireReportPrinting = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiScheduled_Tasks = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMailSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImportExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExcelTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiClientParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPendingUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiServers = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRestartServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiScenarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmiQRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBiometry = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMemoryStatusMainMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteExpiredUsersFromAllReaders = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRunScenarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCardPrinting = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPrintCards = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCardDesign = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEnglish = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiItalian = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSpanish = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDuch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFrench = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGerman = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMakedonski = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCeski = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPolski = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPortugal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAboutMELNEZO = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnCheckUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiServerName = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConnectToServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDisconnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHardwareCommunication = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPortal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddController = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddEWS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEditPortal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeletePortal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSearchControllers = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPortal_Firmware_Uppdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStartPullingPortal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStopPullingPortal = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsController = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiControllerProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStartPool = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStopPool = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiConfigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiControllerSetTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReloadKeys = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiControlerDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiController_Firmware_Uppdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiController_Check_online = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiController_Read_Settings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiController_ResetAPB = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeletePendingUpdatesController = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopySettingsToOtherControllers = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSetCounter = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGetCounter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ssStatus = New System.Windows.Forms.StatusStrip()
        Me.tsslLogin = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssEventsConnected = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssConnectedClients = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssPendingUpdates = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslLicense = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbLoadingTables = New System.Windows.Forms.ToolStripProgressBar()
        Me.tsslHelp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslStopSound = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmsDoorItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDoorItemProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDoorItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDoorItemLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDoorItemUnlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsFreeInputItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiFreeInputProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsFreeOutput = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiFreeOutputProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFreeOutputEnable = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFreeOutputDisable = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFreeOutputActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOutputON = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOutputOFF = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsOperators = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOperatorsAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsOperator = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOperatorProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiChangeOperatorPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteOperator = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsArea = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAreaProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAreaDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSite = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSiteProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSiteAddArea = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSiteDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRiseSiteFire = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiResetSiteFire = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMuster = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSites = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSiteAddSite = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsAccessLevels = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAccessLevelAddAL = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsAccessLevel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiALProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiALDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDepartments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDepartments_Add = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDepartment = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDepartment_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDepartment_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsWorkGroups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddWorkgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsWorkgroup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiWorkgroupProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWorkgroup_AddShift = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWorkgroup_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsShift = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiShift_Properties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShift_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsTAHolidays = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiHolidayTA_Add = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsTAHolidaysItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTAHolidaysItemProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTAHolidaysItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMaps = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMap = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiShowMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMapProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsGAPBs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddGAPB = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsGAPB = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiGAPBProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGAPBDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEnableGAPB = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDisableGAPB = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiResetGAPB = New System.Windows.Forms.ToolStripMenuItem()
        Me.tscMain = New System.Windows.Forms.ToolStripContainer()
        Me.tsBottom = New System.Windows.Forms.ToolStrip()
        Me.tsLabelBottom = New System.Windows.Forms.ToolStripLabel()
        Me.tsLeft = New System.Windows.Forms.ToolStrip()
        Me.tsLabelLeft = New System.Windows.Forms.ToolStripLabel()
        Me.tsRight = New System.Windows.Forms.ToolStrip()
        Me.tslabelRight = New System.Windows.Forms.ToolStripLabel()
        Me.tsTop = New System.Windows.Forms.ToolStrip()
        Me.tsbtnUsers = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnFindUser = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnAccessReport = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnFireReport = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnTAReport = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPanelAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPanelEventDetais = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPanelEvents = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPanelUsers = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPanelHardware = New System.Windows.Forms.ToolStripButton()
        Me.tsReports = New System.Windows.Forms.ToolStrip()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.cmsPortalsFromToolstrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiPortalStartPoolToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPortalStopPoolToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsControllerFromToolstrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiControlerResetAPBFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSetCounterFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGetCounterFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDoorFromToolstrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDoorOpenFromToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDoorLockFromToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDoorUnlockFromToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsOutputFromToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOutputEnableFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOutputDisableFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOutputActivateFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOutputONFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOutputOFFFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSiteFromToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSiteRiseFireFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSiteResetFireFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSiteMusterReportFromToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsGAPBFromToolstrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiGAPBEnableFromToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGAPBDisableFromToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGAPBResetFromToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMapFromToolstrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiMapShowFromToolstrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDeleteButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDeleteToolstripButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsVideoSystems = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddVideoSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsVideoSystem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiVideoSystemProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVideoSystemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVideoSystemAddCamera = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCamera = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiCameraRemoveCamera = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCameraFromToolstrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsReaderFromToolstrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbanian = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.scLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scLeft.Panel1.SuspendLayout()
        Me.scLeft.Panel2.SuspendLayout()
        Me.scLeft.SuspendLayout()
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        CType(Me.scRightPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scRightPanel.Panel1.SuspendLayout()
        Me.scRightPanel.Panel2.SuspendLayout()
        Me.scRightPanel.SuspendLayout()
        CType(Me.scEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scEvents.Panel1.SuspendLayout()
        Me.scEvents.Panel2.SuspendLayout()
        Me.scEvents.SuspendLayout()
        CType(Me.sfdgvEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpUserEvent.SuspendLayout()
        CType(Me.picFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpEventNavigation.SuspendLayout()
        CType(Me.dgvScenariosEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsReaderItem.SuspendLayout()
        Me.cmsPortals.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.cmsPortal.SuspendLayout()
        Me.cmsController.SuspendLayout()
        Me.ssStatus.SuspendLayout()
        Me.cmsDoorItem.SuspendLayout()
        Me.cmsFreeInputItem.SuspendLayout()
        Me.cmsFreeOutput.SuspendLayout()
        Me.cmsOperators.SuspendLayout()
        Me.cmsOperator.SuspendLayout()
        Me.cmsArea.SuspendLayout()
        Me.cmsSite.SuspendLayout()
        Me.cmsSites.SuspendLayout()
        Me.cmsAccessLevels.SuspendLayout()
        Me.cmsAccessLevel.SuspendLayout()
        Me.cmsDepartments.SuspendLayout()
        Me.cmsDepartment.SuspendLayout()
        Me.cmsWorkGroups.SuspendLayout()
        Me.cmsWorkgroup.SuspendLayout()
        Me.cmsShift.SuspendLayout()
        Me.cmsTAHolidays.SuspendLayout()
        Me.cmsTAHolidaysItem.SuspendLayout()
        Me.cmsMaps.SuspendLayout()
        Me.cmsMap.SuspendLayout()
        Me.cmsGAPBs.SuspendLayout()
        Me.cmsGAPB.SuspendLayout()
        Me.tscMain.BottomToolStripPanel.SuspendLayout()
        Me.tscMain.ContentPanel.SuspendLayout()
        Me.tscMain.LeftToolStripPanel.SuspendLayout()
        Me.tscMain.RightToolStripPanel.SuspendLayout()
        Me.tscMain.TopToolStripPanel.SuspendLayout()
        Me.tscMain.SuspendLayout()
        Me.tsBottom.SuspendLayout()
        Me.tsLeft.SuspendLayout()
        Me.tsRight.SuspendLayout()
        Me.tsTop.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.cmsPortalsFromToolstrip.SuspendLayout()
        Me.cmsControllerFromToolstrip.SuspendLayout()
        Me.cmsDoorFromToolstrip.SuspendLayout()
        Me.cmsOutputFromToolbar.SuspendLayout()
        Me.cmsSiteFromToolbar.SuspendLayout()
        Me.cmsGAPBFromToolstrip.SuspendLayout()
        Me.cmsMapFromToolstrip.SuspendLayout()
        Me.cmsDeleteButton.SuspendLayout()
        Me.cmsVideoSystems.SuspendLayout()
        Me.cmsVideoSystem.SuspendLayout()
        Me.cmsCamera.SuspendLayout()
        Me.SuspendLayout()
        '
        'scLeft
        '
        Me.scLeft.BackColor = System.Drawing.SystemColors.Control
        Me.scLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scLeft.Location = New System.Drawing.Point(0, 0)
        Me.scLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.scLeft.Name = "scLeft"
        Me.scLeft.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.scLeft.Panel1.BackColor = System.Drawing.Color.White
        Me.scLeft.Panel1.Controls.Add(Me.tvSystem)
        Me.scLeft.Panel2.BackColor = System.Drawing.Color.White
        Me.scLeft.Panel2.Controls.Add(Me.tvUsers)
        Me.scLeft.Size = New System.Drawing.Size(238, 611)
        Me.scLeft.SplitterDistance = 332
        Me.scLeft.SplitterWidth = 3
        Me.scLeft.TabIndex = 0
        '
        'tvSystem
        '
        Me.tvSystem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvSystem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSystem.Enabled = False
        Me.tvSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tvSystem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tvSystem.HideSelection = False
        Me.tvSystem.Indent = 10
        Me.tvSystem.ItemHeight = 26
        Me.tvSystem.Location = New System.Drawing.Point(0, 0)
        Me.tvSystem.Margin = New System.Windows.Forms.Padding(0)
        Me.tvSystem.Name = "tvSystem"
        Me.tvSystem.ShowNodeToolTips = True
        Me.tvSystem.Size = New System.Drawing.Size(238, 332)
        Me.tvSystem.TabIndex = 0
        '
        'tvUsers
        '
        Me.tvUsers.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvUsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvUsers.Enabled = False
        Me.tvUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tvUsers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tvUsers.HideSelection = False
        Me.tvUsers.Indent = 10
        Me.tvUsers.ItemHeight = 26
        Me.tvUsers.Location = New System.Drawing.Point(0, 0)
        Me.tvUsers.Margin = New System.Windows.Forms.Padding(0)
        Me.tvUsers.Name = "tvUsers"
        Me.tvUsers.Size = New System.Drawing.Size(238, 276)
        Me.tvUsers.TabIndex = 0
        '
        'scMain
        '
        Me.scMain.BackColor = System.Drawing.Color.White
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.Location = New System.Drawing.Point(0, 0)
        Me.scMain.Margin = New System.Windows.Forms.Padding(0)
        Me.scMain.Name = "scMain"
        Me.scMain.Panel1.Controls.Add(Me.scLeft)
        Me.scMain.Panel2.Controls.Add(Me.scRightPanel)
        Me.scMain.Size = New System.Drawing.Size(970, 611)
        Me.scMain.SplitterDistance = 238
        Me.scMain.SplitterWidth = 3
        Me.scMain.TabIndex = 1
        '
        'scRightPanel
        '
        Me.scRightPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scRightPanel.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.scRightPanel.Location = New System.Drawing.Point(0, 0)
        Me.scRightPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.scRightPanel.Name = "scRightPanel"
        Me.scRightPanel.Panel1.Controls.Add(Me.scEvents)
        Me.scRightPanel.Panel2.Controls.Add(Me.dgvScenariosEvents)
        Me.scRightPanel.Size = New System.Drawing.Size(729, 611)
        Me.scRightPanel.SplitterDistance = 506
        Me.scRightPanel.TabIndex = 1
        '
        'scEvents
        '
        Me.scEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scEvents.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.scEvents.Location = New System.Drawing.Point(0, 0)
        Me.scEvents.Margin = New System.Windows.Forms.Padding(0)
        Me.scEvents.Name = "scEvents"
        Me.scEvents.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.scEvents.Panel1.BackColor = System.Drawing.Color.Gray
        Me.scEvents.Panel1.Controls.Add(Me.sfdgvEvents)
        Me.scEvents.Panel2.BackColor = System.Drawing.Color.White
        Me.scEvents.Panel2.Controls.Add(Me.tlpUserEvent)
        Me.scEvents.Size = New System.Drawing.Size(506, 611)
        Me.scEvents.SplitterDistance = 470
        Me.scEvents.SplitterWidth = 3
        Me.scEvents.TabIndex = 0
        '
        'sfdgvEvents
        '
        Me.sfdgvEvents.AccessibleName = "Table"
        Me.sfdgvEvents.AllowEditing = False
        Me.sfdgvEvents.AllowFiltering = True
        Me.sfdgvEvents.AllowResizingColumns = True
        Me.sfdgvEvents.AutoFitGroupDropAreaItem = True
        Me.sfdgvEvents.AutoGenerateColumns = False
        Me.sfdgvEvents.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.Fill
        GridDateTimeColumn1.AllowEditing = False
        GridDateTimeColumn1.AllowFiltering = True
        GridDateTimeColumn1.AllowGrouping = False
        GridDateTimeColumn1.AllowResizing = True
        GridDateTimeColumn1.AllowTextWrapping = True
        GridDateTimeColumn1.Format = "HH:mm:ss"
        GridDateTimeColumn1.HeaderText = "colLocalTime"
        GridDateTimeColumn1.ImmediateUpdateColumnFilter = True
        GridDateTimeColumn1.MappingName = "colLocalTime"
        GridDateTimeColumn1.MaxDateTime = New Date(9999, 12, 31, 23, 59, 59, 999)
        GridDateTimeColumn1.MaximumWidth = 60.0R
        GridDateTimeColumn1.ShowHeaderToolTip = True
        GridDateTimeColumn1.Width = 60.0R
        GridDateTimeColumn2.AllowEditing = False
        GridDateTimeColumn2.AllowFiltering = True
        GridDateTimeColumn2.AllowGrouping = False
        GridDateTimeColumn2.AllowResizing = True
        GridDateTimeColumn2.AllowTextWrapping = True
        GridDateTimeColumn2.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.Fill
        GridDateTimeColumn2.Format = "HH:mm:ss dd.MM.yy"
        GridDateTimeColumn2.HeaderText = "colEventTime"
        GridDateTimeColumn2.MappingName = "colEventTime"
        GridDateTimeColumn2.MaxDateTime = New Date(9999, 12, 31, 23, 59, 59, 999)
        GridDateTimeColumn2.MaximumWidth = 120.0R
        GridDateTimeColumn2.MinimumWidth = 60.0R
        GridTextColumn1.AllowEditing = False
        GridTextColumn1.AllowFiltering = True
        GridTextColumn1.AllowResizing = True
        GridTextColumn1.AllowTextWrapping = True
        GridTextColumn1.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.Fill
        GridTextColumn1.HeaderText = "colDevice"
        GridTextColumn1.MappingName = "colDevice"
        GridTextColumn1.MinimumWidth = 80.0R
        GridTextColumn1.ShowToolTip = True
        GridTextColumn2.AllowEditing = False
        GridTextColumn2.AllowFiltering = True
        GridTextColumn2.AllowGrouping = False
        GridTextColumn2.AllowResizing = True
        GridTextColumn2.AllowTextWrapping = True
        GridTextColumn2.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.Fill
        GridTextColumn2.HeaderText = "colEvent"
        GridTextColumn2.MappingName = "colEvent"
        GridTextColumn2.MinimumWidth = 80.0R
        GridTextColumn3.AllowEditing = False
        GridTextColumn3.AllowFiltering = True
        GridTextColumn3.AllowResizing = True
        GridTextColumn3.AllowTextWrapping = True
        GridTextColumn3.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.Fill
        GridTextColumn3.HeaderText = "colUser"
        GridTextColumn3.MappingName = "colUser"
        GridTextColumn3.MinimumWidth = 80.0R
        GridTextColumn4.AllowEditing = False
        GridTextColumn4.AllowFiltering = True
        GridTextColumn4.AllowResizing = True
        GridTextColumn4.AllowTextWrapping = True
        GridTextColumn4.AutoSizeColumnsMode = Syncfusion.WinForms.DataGrid.Enums.AutoSizeColumnsMode.Fill
        GridTextColumn4.HeaderText = "colID"
        GridTextColumn4.MappingName = "colID"
        GridTextColumn4.MaximumWidth = 100.0R
        GridTextColumn4.MinimumWidth = 20.0R
        GridImageColumn1.AllowEditing = False
        GridImageColumn1.AllowGrouping = False
        GridImageColumn1.AllowResizing = True
        GridImageColumn1.AllowSorting = False
        GridImageColumn1.AllowTextWrapping = True
        GridImageColumn1.HeaderText = "colEventImage"
        GridImageColumn1.ImageLayout = System.Windows.Forms.ImageLayout.Zoom
        GridImageColumn1.MappingName = "colEventImage"
        GridImageColumn1.Width = 130.0R
        GridImageColumn2.AllowEditing = False
        GridImageColumn2.AllowGrouping = False
        GridImageColumn2.AllowResizing = True
        GridImageColumn2.AllowSorting = False
        GridImageColumn2.HeaderText = "colCameraImage"
        GridImageColumn2.MappingName = "colCameraImage"
        GridImageColumn2.Width = 40.0R
        Me.sfdgvEvents.Columns.Add(GridDateTimeColumn1)
        Me.sfdgvEvents.Columns.Add(GridDateTimeColumn2)
        Me.sfdgvEvents.Columns.Add(GridTextColumn1)
        Me.sfdgvEvents.Columns.Add(GridTextColumn2)
        Me.sfdgvEvents.Columns.Add(GridTextColumn3)
        Me.sfdgvEvents.Columns.Add(GridTextColumn4)
        Me.sfdgvEvents.Columns.Add(GridImageColumn1)
        Me.sfdgvEvents.Columns.Add(GridImageColumn2)
        Me.sfdgvEvents.DetailsViewPadding = New System.Windows.Forms.Padding(5)
        Me.sfdgvEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sfdgvEvents.Location = New System.Drawing.Point(0, 0)
        Me.sfdgvEvents.Margin = New System.Windows.Forms.Padding(0)
        Me.sfdgvEvents.Name = "sfdgvEvents"
        Me.sfdgvEvents.PasteOption = Syncfusion.WinForms.DataGrid.Enums.PasteOptions.PasteData
        Me.sfdgvEvents.RowHeight = 24
        Me.sfdgvEvents.ShowGroupDropArea = True
        Me.sfdgvEvents.ShowSortNumbers = True
        Me.sfdgvEvents.Size = New System.Drawing.Size(506, 470)
        Me.sfdgvEvents.SortClickAction = Syncfusion.WinForms.DataGrid.Enums.SortClickAction.DoubleClick
        Me.sfdgvEvents.TabIndex = 1
        '
        'tlpUserEvent
        '
        Me.tlpUserEvent.AutoSize = True
        Me.tlpUserEvent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpUserEvent.BackColor = System.Drawing.Color.Transparent
        Me.tlpUserEvent.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpUserEvent.ColumnCount = 7
        Me.tlpUserEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 124.0!))
        Me.tlpUserEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpUserEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tlpUserEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpUserEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpUserEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpUserEvent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpUserEvent.Controls.Add(Me.picFoto, 0, 0)
        Me.tlpUserEvent.Controls.Add(Me.lblUserName, 1, 0)
        Me.tlpUserEvent.Controls.Add(Me.lblAL, 1, 1)
        Me.tlpUserEvent.Controls.Add(Me.lblDepartment, 1, 2)
        Me.tlpUserEvent.Controls.Add(Me.lblValFrom, 1, 3)
        Me.tlpUserEvent.Controls.Add(Me.lblValTo, 1, 4)
        Me.tlpUserEvent.Controls.Add(Me.lblPrivateMobile, 3, 6)
        Me.tlpUserEvent.Controls.Add(Me.cbAPB, 1, 5)
        Me.tlpUserEvent.Controls.Add(Me.cboxSingleEntry, 1, 7)
        Me.tlpUserEvent.Controls.Add(Me.Detail11, 4, 6)
        Me.tlpUserEvent.Controls.Add(Me.lblEUserName, 2, 0)
        Me.tlpUserEvent.Controls.Add(Me.Detail1, 4, 0)
        Me.tlpUserEvent.Controls.Add(Me.Detail3, 4, 3)
        Me.tlpUserEvent.Controls.Add(Me.Detail5, 4, 5)
        Me.tlpUserEvent.Controls.Add(Me.lblWorkMobile, 3, 5)
        Me.tlpUserEvent.Controls.Add(Me.lblWorkemail, 3, 3)
        Me.tlpUserEvent.Controls.Add(Me.lblEmployeeID, 3, 0)
        Me.tlpUserEvent.Controls.Add(Me.Detail6, 4, 4)
        Me.tlpUserEvent.Controls.Add(Me.Detail4, 4, 2)
        Me.tlpUserEvent.Controls.Add(Me.lblWorkFax, 3, 4)
        Me.tlpUserEvent.Controls.Add(Me.lblEAL, 2, 1)
        Me.tlpUserEvent.Controls.Add(Me.lblWorkPhone, 3, 2)
        Me.tlpUserEvent.Controls.Add(Me.lblEDepartment, 2, 2)
        Me.tlpUserEvent.Controls.Add(Me.Detail2, 4, 1)
        Me.tlpUserEvent.Controls.Add(Me.lblJobTitle, 3, 1)
        Me.tlpUserEvent.Controls.Add(Me.lblEValFrom, 2, 3)
        Me.tlpUserEvent.Controls.Add(Me.lblEValTo, 2, 4)
        Me.tlpUserEvent.Controls.Add(Me.lblID, 5, 0)
        Me.tlpUserEvent.Controls.Add(Me.lblTime, 5, 1)
        Me.tlpUserEvent.Controls.Add(Me.lblReader, 5, 2)
        Me.tlpUserEvent.Controls.Add(Me.lblEvent, 5, 6)
        Me.tlpUserEvent.Controls.Add(Me.lblETime, 6, 1)
        Me.tlpUserEvent.Controls.Add(Me.lblEControler, 5, 3)
        Me.tlpUserEvent.Controls.Add(Me.lblEReader, 6, 2)
        Me.tlpUserEvent.Controls.Add(Me.lblEEvent, 6, 6)
        Me.tlpUserEvent.Controls.Add(Me.tlpEventNavigation, 3, 8)
        Me.tlpUserEvent.Controls.Add(Me.lblClearEventsDetails, 5, 7)
        Me.tlpUserEvent.Controls.Add(Me.lblUserEdit, 3, 7)
        Me.tlpUserEvent.Controls.Add(Me.lblEID, 6, 0)
        Me.tlpUserEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpUserEvent.Location = New System.Drawing.Point(0, 0)
        Me.tlpUserEvent.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpUserEvent.Name = "tlpUserEvent"
        Me.tlpUserEvent.RowCount = 9
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpUserEvent.Size = New System.Drawing.Size(506, 138)
        Me.tlpUserEvent.TabIndex = 130
        '
        'picFoto
        '
        Me.picFoto.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picFoto.BackColor = System.Drawing.Color.White
        Me.picFoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picFoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFoto.Location = New System.Drawing.Point(1, 1)
        Me.picFoto.Margin = New System.Windows.Forms.Padding(0)
        Me.picFoto.Name = "picFoto"
        Me.tlpUserEvent.SetRowSpan(Me.picFoto, 9)
        Me.picFoto.Size = New System.Drawing.Size(124, 136)
        Me.picFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picFoto.TabIndex = 81
        Me.picFoto.TabStop = False
        Me.picFoto.Tag = "1"
        '
        'lblUserName
        '
        Me.lblUserName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUserName.AutoSize = True
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserName.Location = New System.Drawing.Point(126, 1)
        Me.lblUserName.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(35, 13)
        Me.lblUserName.TabIndex = 112
        Me.lblUserName.Tag = "2"
        Me.lblUserName.Text = "Name"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAL
        '
        Me.lblAL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAL.AutoSize = True
        Me.lblAL.BackColor = System.Drawing.Color.Transparent
        Me.lblAL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAL.Location = New System.Drawing.Point(126, 16)
        Me.lblAL.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAL.Name = "lblAL"
        Me.lblAL.Size = New System.Drawing.Size(67, 13)
        Me.lblAL.TabIndex = 107
        Me.lblAL.Tag = "3"
        Me.lblAL.Text = "Access level"
        Me.lblAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDepartment
        '
        Me.lblDepartment.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepartment.Location = New System.Drawing.Point(126, 31)
        Me.lblDepartment.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(62, 13)
        Me.lblDepartment.TabIndex = 110
        Me.lblDepartment.Tag = "4"
        Me.lblDepartment.Text = "Department"
        Me.lblDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblValFrom
        '
        Me.lblValFrom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblValFrom.AutoSize = True
        Me.lblValFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblValFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValFrom.Location = New System.Drawing.Point(126, 46)
        Me.lblValFrom.Margin = New System.Windows.Forms.Padding(0)
        Me.lblValFrom.Name = "lblValFrom"
        Me.lblValFrom.Size = New System.Drawing.Size(53, 13)
        Me.lblValFrom.TabIndex = 108
        Me.lblValFrom.Tag = "6"
        Me.lblValFrom.Text = "Valid from"
        Me.lblValFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblValTo
        '
        Me.lblValTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblValTo.AutoSize = True
        Me.lblValTo.BackColor = System.Drawing.Color.Transparent
        Me.lblValTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValTo.Location = New System.Drawing.Point(126, 61)
        Me.lblValTo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblValTo.Name = "lblValTo"
        Me.lblValTo.Size = New System.Drawing.Size(52, 13)
        Me.lblValTo.TabIndex = 109
        Me.lblValTo.Tag = "7"
        Me.lblValTo.Text = "Valid until"
        Me.lblValTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrivateMobile
        '
        Me.lblPrivateMobile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPrivateMobile.AutoSize = True
        Me.lblPrivateMobile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrivateMobile.Location = New System.Drawing.Point(315, 91)
        Me.lblPrivateMobile.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPrivateMobile.Name = "lblPrivateMobile"
        Me.lblPrivateMobile.Size = New System.Drawing.Size(73, 13)
        Me.lblPrivateMobile.TabIndex = 122
        Me.lblPrivateMobile.Tag = "20"
        Me.lblPrivateMobile.Text = "Private mobile"
        Me.lblPrivateMobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbAPB
        '
        Me.cbAPB.AutoSize = True
        Me.cbAPB.BackColor = System.Drawing.Color.White
        Me.tlpUserEvent.SetColumnSpan(Me.cbAPB, 2)
        Me.cbAPB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbAPB.Location = New System.Drawing.Point(126, 76)
        Me.cbAPB.Margin = New System.Windows.Forms.Padding(0)
        Me.cbAPB.Name = "cbAPB"
        Me.tlpUserEvent.SetRowSpan(Me.cbAPB, 2)
        Me.cbAPB.Size = New System.Drawing.Size(188, 29)
        Me.cbAPB.TabIndex = 88
        Me.cbAPB.Tag = "8"
        Me.cbAPB.Text = "Apply Anti-pass policy"
        Me.cbAPB.UseVisualStyleBackColor = False
        '
        'cboxSingleEntry
        '
        Me.cboxSingleEntry.AutoSize = True
        Me.cboxSingleEntry.BackColor = System.Drawing.Color.White
        Me.tlpUserEvent.SetColumnSpan(Me.cboxSingleEntry, 2)
        Me.cboxSingleEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboxSingleEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboxSingleEntry.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboxSingleEntry.Location = New System.Drawing.Point(126, 106)
        Me.cboxSingleEntry.Margin = New System.Windows.Forms.Padding(0)
        Me.cboxSingleEntry.Name = "cboxSingleEntry"
        Me.tlpUserEvent.SetRowSpan(Me.cboxSingleEntry, 2)
        Me.cboxSingleEntry.Size = New System.Drawing.Size(188, 31)
        Me.cboxSingleEntry.TabIndex = 89
        Me.cboxSingleEntry.Tag = "9"
        Me.cboxSingleEntry.Text = "Single entry user"
        Me.cboxSingleEntry.UseVisualStyleBackColor = False
        '
        'Detail11
        '
        Me.Detail11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail11.AutoSize = True
        Me.Detail11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Detail11.Location = New System.Drawing.Point(389, 91)
        Me.Detail11.Margin = New System.Windows.Forms.Padding(0)
        Me.Detail11.Name = "Detail11"
        Me.Detail11.Size = New System.Drawing.Size(10, 13)
        Me.Detail11.TabIndex = 99
        Me.Detail11.Tag = "20"
        Me.Detail11.Text = "-"
        Me.Detail11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEUserName
        '
        Me.lblEUserName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEUserName.AutoSize = True
        Me.lblEUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblEUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEUserName.Location = New System.Drawing.Point(194, 1)
        Me.lblEUserName.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEUserName.Name = "lblEUserName"
        Me.lblEUserName.Size = New System.Drawing.Size(10, 13)
        Me.lblEUserName.TabIndex = 87
        Me.lblEUserName.Tag = "2"
        Me.lblEUserName.Text = "-"
        Me.lblEUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Detail1
        '
        Me.Detail1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail1.AutoSize = True
        Me.Detail1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Detail1.Location = New System.Drawing.Point(389, 1)
        Me.Detail1.Margin = New System.Windows.Forms.Padding(0)
        Me.Detail1.Name = "Detail1"
        Me.Detail1.Size = New System.Drawing.Size(10, 13)
        Me.Detail1.TabIndex = 90
        Me.Detail1.Tag = "10"
        Me.Detail1.Text = "-"
        Me.Detail1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Detail3
        '
        Me.Detail3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail3.AutoSize = True
        Me.Detail3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Detail3.Location = New System.Drawing.Point(389, 46)
        Me.Detail3.Margin = New System.Windows.Forms.Padding(0)
        Me.Detail3.Name = "Detail3"
        Me.Detail3.Size = New System.Drawing.Size(10, 13)
        Me.Detail3.TabIndex = 91
        Me.Detail3.Tag = "13"
        Me.Detail3.Text = "-"
        Me.Detail3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Detail5
        '
        Me.Detail5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail5.AutoSize = True
        Me.Detail5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Detail5.Location = New System.Drawing.Point(389, 76)
        Me.Detail5.Margin = New System.Windows.Forms.Padding(0)
        Me.Detail5.Name = "Detail5"
        Me.Detail5.Size = New System.Drawing.Size(10, 13)
        Me.Detail5.TabIndex = 92
        Me.Detail5.Tag = "15"
        Me.Detail5.Text = "-"
        Me.Detail5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWorkMobile
        '
        Me.lblWorkMobile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWorkMobile.AutoSize = True
        Me.lblWorkMobile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWorkMobile.Location = New System.Drawing.Point(315, 76)
        Me.lblWorkMobile.Margin = New System.Windows.Forms.Padding(0)
        Me.lblWorkMobile.Name = "lblWorkMobile"
        Me.lblWorkMobile.Size = New System.Drawing.Size(66, 13)
        Me.lblWorkMobile.TabIndex = 115
        Me.lblWorkMobile.Tag = "15"
        Me.lblWorkMobile.Text = "Work mobile"
        Me.lblWorkMobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWorkemail
        '
        Me.lblWorkemail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWorkemail.AutoSize = True
        Me.lblWorkemail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWorkemail.Location = New System.Drawing.Point(315, 46)
        Me.lblWorkemail.Margin = New System.Windows.Forms.Padding(0)
        Me.lblWorkemail.Name = "lblWorkemail"
        Me.lblWorkemail.Size = New System.Drawing.Size(60, 13)
        Me.lblWorkemail.TabIndex = 114
        Me.lblWorkemail.Tag = "13"
        Me.lblWorkemail.Text = "Work email"
        Me.lblWorkemail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEmployeeID.AutoSize = True
        Me.lblEmployeeID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEmployeeID.Location = New System.Drawing.Point(315, 1)
        Me.lblEmployeeID.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(67, 13)
        Me.lblEmployeeID.TabIndex = 113
        Me.lblEmployeeID.Tag = "10"
        Me.lblEmployeeID.Text = "Employee ID"
        Me.lblEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Detail6
        '
        Me.Detail6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail6.AutoSize = True
        Me.Detail6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Detail6.Location = New System.Drawing.Point(389, 61)
        Me.Detail6.Margin = New System.Windows.Forms.Padding(0)
        Me.Detail6.Name = "Detail6"
        Me.Detail6.Size = New System.Drawing.Size(10, 13)
        Me.Detail6.TabIndex = 96
        Me.Detail6.Tag = "14"
        Me.Detail6.Text = "-"
        Me.Detail6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Detail4
        '
        Me.Detail4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail4.AutoSize = True
        Me.Detail4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Detail4.Location = New System.Drawing.Point(389, 31)
        Me.Detail4.Margin = New System.Windows.Forms.Padding(0)
        Me.Detail4.Name = "Detail4"
        Me.Detail4.Size = New System.Drawing.Size(10, 13)
        Me.Detail4.TabIndex = 93
        Me.Detail4.Tag = "12"
        Me.Detail4.Text = "-"
        Me.Detail4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWorkFax
        '
        Me.lblWorkFax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWorkFax.AutoSize = True
        Me.lblWorkFax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWorkFax.Location = New System.Drawing.Point(315, 61)
        Me.lblWorkFax.Margin = New System.Windows.Forms.Padding(0)
        Me.lblWorkFax.Name = "lblWorkFax"
        Me.lblWorkFax.Size = New System.Drawing.Size(53, 13)
        Me.lblWorkFax.TabIndex = 119
        Me.lblWorkFax.Tag = "14"
        Me.lblWorkFax.Text = "Work Fax"
        Me.lblWorkFax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEAL
        '
        Me.lblEAL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEAL.AutoSize = True
        Me.lblEAL.BackColor = System.Drawing.Color.Transparent
        Me.lblEAL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEAL.Location = New System.Drawing.Point(194, 16)
        Me.lblEAL.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEAL.Name = "lblEAL"
        Me.lblEAL.Size = New System.Drawing.Size(10, 13)
        Me.lblEAL.TabIndex = 82
        Me.lblEAL.Tag = "3"
        Me.lblEAL.Text = "-"
        Me.lblEAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWorkPhone
        '
        Me.lblWorkPhone.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWorkPhone.AutoSize = True
        Me.lblWorkPhone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWorkPhone.Location = New System.Drawing.Point(315, 31)
        Me.lblWorkPhone.Margin = New System.Windows.Forms.Padding(0)
        Me.lblWorkPhone.Name = "lblWorkPhone"
        Me.lblWorkPhone.Size = New System.Drawing.Size(66, 13)
        Me.lblWorkPhone.TabIndex = 116
        Me.lblWorkPhone.Tag = "12"
        Me.lblWorkPhone.Text = "Work phone"
        Me.lblWorkPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEDepartment
        '
        Me.lblEDepartment.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEDepartment.AutoSize = True
        Me.lblEDepartment.BackColor = System.Drawing.Color.Transparent
        Me.lblEDepartment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEDepartment.Location = New System.Drawing.Point(194, 31)
        Me.lblEDepartment.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEDepartment.Name = "lblEDepartment"
        Me.lblEDepartment.Size = New System.Drawing.Size(10, 13)
        Me.lblEDepartment.TabIndex = 85
        Me.lblEDepartment.Tag = "4"
        Me.lblEDepartment.Text = "-"
        Me.lblEDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Detail2
        '
        Me.Detail2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Detail2.AutoSize = True
        Me.Detail2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Detail2.Location = New System.Drawing.Point(389, 16)
        Me.Detail2.Margin = New System.Windows.Forms.Padding(0)
        Me.Detail2.Name = "Detail2"
        Me.Detail2.Size = New System.Drawing.Size(10, 13)
        Me.Detail2.TabIndex = 95
        Me.Detail2.Tag = "11"
        Me.Detail2.Text = "-"
        Me.Detail2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblJobTitle
        '
        Me.lblJobTitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblJobTitle.AutoSize = True
        Me.lblJobTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblJobTitle.Location = New System.Drawing.Point(315, 16)
        Me.lblJobTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblJobTitle.Name = "lblJobTitle"
        Me.lblJobTitle.Size = New System.Drawing.Size(43, 13)
        Me.lblJobTitle.TabIndex = 118
        Me.lblJobTitle.Tag = "11"
        Me.lblJobTitle.Text = "Job title"
        Me.lblJobTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEValFrom
        '
        Me.lblEValFrom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEValFrom.AutoSize = True
        Me.lblEValFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblEValFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEValFrom.Location = New System.Drawing.Point(194, 46)
        Me.lblEValFrom.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEValFrom.Name = "lblEValFrom"
        Me.lblEValFrom.Size = New System.Drawing.Size(10, 13)
        Me.lblEValFrom.TabIndex = 83
        Me.lblEValFrom.Tag = "6"
        Me.lblEValFrom.Text = "-"
        Me.lblEValFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEValTo
        '
        Me.lblEValTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEValTo.AutoSize = True
        Me.lblEValTo.BackColor = System.Drawing.Color.Transparent
        Me.lblEValTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEValTo.Location = New System.Drawing.Point(194, 61)
        Me.lblEValTo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEValTo.Name = "lblEValTo"
        Me.lblEValTo.Size = New System.Drawing.Size(10, 13)
        Me.lblEValTo.TabIndex = 84
        Me.lblEValTo.Tag = "7"
        Me.lblEValTo.Text = "-"
        Me.lblEValTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblID
        '
        Me.lblID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblID.AutoSize = True
        Me.lblID.BackColor = System.Drawing.Color.Transparent
        Me.lblID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblID.Location = New System.Drawing.Point(426, 1)
        Me.lblID.Margin = New System.Windows.Forms.Padding(0)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(28, 13)
        Me.lblID.TabIndex = 130
        Me.lblID.Text = "lblID"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTime
        '
        Me.lblTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTime.AutoSize = True
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTime.Location = New System.Drawing.Point(426, 16)
        Me.lblTime.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(30, 13)
        Me.lblTime.TabIndex = 131
        Me.lblTime.Tag = "100"
        Me.lblTime.Text = "Time"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReader
        '
        Me.lblReader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblReader.AutoSize = True
        Me.lblReader.BackColor = System.Drawing.Color.Transparent
        Me.lblReader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReader.Location = New System.Drawing.Point(426, 31)
        Me.lblReader.Margin = New System.Windows.Forms.Padding(0)
        Me.lblReader.Name = "lblReader"
        Me.lblReader.Size = New System.Drawing.Size(42, 13)
        Me.lblReader.TabIndex = 135
        Me.lblReader.Tag = "104"
        Me.lblReader.Text = "Reader"
        Me.lblReader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEvent
        '
        Me.lblEvent.AutoSize = True
        Me.lblEvent.BackColor = System.Drawing.Color.White
        Me.lblEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEvent.Location = New System.Drawing.Point(426, 91)
        Me.lblEvent.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEvent.Name = "lblEvent"
        Me.lblEvent.Size = New System.Drawing.Size(42, 14)
        Me.lblEvent.TabIndex = 136
        Me.lblEvent.Tag = "105"
        Me.lblEvent.Text = "Event"
        Me.lblEvent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblETime
        '
        Me.lblETime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblETime.AutoSize = True
        Me.lblETime.BackColor = System.Drawing.Color.Transparent
        Me.lblETime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblETime.Location = New System.Drawing.Point(469, 16)
        Me.lblETime.Margin = New System.Windows.Forms.Padding(0)
        Me.lblETime.Name = "lblETime"
        Me.lblETime.Size = New System.Drawing.Size(10, 13)
        Me.lblETime.TabIndex = 137
        Me.lblETime.Tag = "100"
        Me.lblETime.Text = "-"
        Me.lblETime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEControler
        '
        Me.lblEControler.AutoSize = True
        Me.lblEControler.BackColor = System.Drawing.Color.White
        Me.tlpUserEvent.SetColumnSpan(Me.lblEControler, 2)
        Me.lblEControler.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEControler.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEControler.Location = New System.Drawing.Point(426, 46)
        Me.lblEControler.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEControler.Name = "lblEControler"
        Me.tlpUserEvent.SetRowSpan(Me.lblEControler, 3)
        Me.lblEControler.Size = New System.Drawing.Size(79, 44)
        Me.lblEControler.TabIndex = 139
        Me.lblEControler.Tag = "102"
        Me.lblEControler.Text = "-"
        Me.lblEControler.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEReader
        '
        Me.lblEReader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEReader.AutoSize = True
        Me.lblEReader.BackColor = System.Drawing.Color.Transparent
        Me.lblEReader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEReader.Location = New System.Drawing.Point(469, 31)
        Me.lblEReader.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEReader.Name = "lblEReader"
        Me.lblEReader.Size = New System.Drawing.Size(10, 13)
        Me.lblEReader.TabIndex = 141
        Me.lblEReader.Tag = "104"
        Me.lblEReader.Text = "-"
        Me.lblEReader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEEvent
        '
        Me.lblEEvent.AutoSize = True
        Me.lblEEvent.BackColor = System.Drawing.Color.White
        Me.lblEEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEEvent.Location = New System.Drawing.Point(469, 91)
        Me.lblEEvent.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEEvent.Name = "lblEEvent"
        Me.lblEEvent.Size = New System.Drawing.Size(36, 14)
        Me.lblEEvent.TabIndex = 142
        Me.lblEEvent.Tag = "105"
        Me.lblEEvent.Text = "-"
        Me.lblEEvent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpEventNavigation
        '
        Me.tlpEventNavigation.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpEventNavigation.ColumnCount = 7
        Me.tlpUserEvent.SetColumnSpan(Me.tlpEventNavigation, 4)
        Me.tlpEventNavigation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventNavigation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventNavigation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventNavigation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventNavigation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventNavigation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventNavigation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpEventNavigation.Controls.Add(Me.lblCurrentEvent, 3, 0)
        Me.tlpEventNavigation.Controls.Add(Me.lblEventsNavigationEnd, 5, 0)
        Me.tlpEventNavigation.Controls.Add(Me.lblEventsNavigationForward10, 4, 0)
        Me.tlpEventNavigation.Controls.Add(Me.lblEventsNavigationForward, 3, 0)
        Me.tlpEventNavigation.Controls.Add(Me.lblEventsNavigationBack, 2, 0)
        Me.tlpEventNavigation.Controls.Add(Me.lblEventsNavigationBack10, 1, 0)
        Me.tlpEventNavigation.Controls.Add(Me.lblEventsNavigationStart, 0, 0)
        Me.tlpEventNavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEventNavigation.Location = New System.Drawing.Point(315, 121)
        Me.tlpEventNavigation.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpEventNavigation.MaximumSize = New System.Drawing.Size(400, 0)
        Me.tlpEventNavigation.Name = "tlpEventNavigation"
        Me.tlpEventNavigation.RowCount = 1
        Me.tlpEventNavigation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEventNavigation.Size = New System.Drawing.Size(190, 16)
        Me.tlpEventNavigation.TabIndex = 143
        '
        'lblCurrentEvent
        '
        Me.lblCurrentEvent.AutoSize = True
        Me.lblCurrentEvent.BackColor = System.Drawing.Color.White
        Me.lblCurrentEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCurrentEvent.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentEvent.Location = New System.Drawing.Point(79, 1)
        Me.lblCurrentEvent.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCurrentEvent.Name = "lblCurrentEvent"
        Me.lblCurrentEvent.Size = New System.Drawing.Size(25, 14)
        Me.lblCurrentEvent.TabIndex = 6
        Me.lblCurrentEvent.Text = "0/0"
        Me.lblCurrentEvent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEventsNavigationEnd
        '
        Me.lblEventsNavigationEnd.AutoSize = True
        Me.lblEventsNavigationEnd.BackColor = System.Drawing.Color.Gold
        Me.lblEventsNavigationEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEventsNavigationEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEventsNavigationEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventsNavigationEnd.Location = New System.Drawing.Point(157, 1)
        Me.lblEventsNavigationEnd.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEventsNavigationEnd.Name = "lblEventsNavigationEnd"
        Me.lblEventsNavigationEnd.Size = New System.Drawing.Size(32, 14)
        Me.lblEventsNavigationEnd.TabIndex = 5
        Me.lblEventsNavigationEnd.Text = ">I"
        Me.lblEventsNavigationEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEventsNavigationForward10
        '
        Me.lblEventsNavigationForward10.AutoSize = True
        Me.lblEventsNavigationForward10.BackColor = System.Drawing.Color.Gold
        Me.lblEventsNavigationForward10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEventsNavigationForward10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEventsNavigationForward10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventsNavigationForward10.Location = New System.Drawing.Point(134, 1)
        Me.lblEventsNavigationForward10.Name = "lblEventsNavigationForward10"
        Me.lblEventsNavigationForward10.Size = New System.Drawing.Size(19, 14)
        Me.lblEventsNavigationForward10.TabIndex = 4
        Me.lblEventsNavigationForward10.Text = ">>"
        Me.lblEventsNavigationForward10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEventsNavigationForward
        '
        Me.lblEventsNavigationForward.AutoSize = True
        Me.lblEventsNavigationForward.BackColor = System.Drawing.Color.Gold
        Me.lblEventsNavigationForward.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEventsNavigationForward.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEventsNavigationForward.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventsNavigationForward.Location = New System.Drawing.Point(105, 1)
        Me.lblEventsNavigationForward.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEventsNavigationForward.Name = "lblEventsNavigationForward"
        Me.lblEventsNavigationForward.Size = New System.Drawing.Size(25, 14)
        Me.lblEventsNavigationForward.TabIndex = 3
        Me.lblEventsNavigationForward.Text = ">"
        Me.lblEventsNavigationForward.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEventsNavigationBack
        '
        Me.lblEventsNavigationBack.AutoSize = True
        Me.lblEventsNavigationBack.BackColor = System.Drawing.Color.Gold
        Me.lblEventsNavigationBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEventsNavigationBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEventsNavigationBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventsNavigationBack.Location = New System.Drawing.Point(53, 1)
        Me.lblEventsNavigationBack.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEventsNavigationBack.Name = "lblEventsNavigationBack"
        Me.lblEventsNavigationBack.Size = New System.Drawing.Size(25, 14)
        Me.lblEventsNavigationBack.TabIndex = 2
        Me.lblEventsNavigationBack.Text = "<"
        Me.lblEventsNavigationBack.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEventsNavigationBack10
        '
        Me.lblEventsNavigationBack10.AutoSize = True
        Me.lblEventsNavigationBack10.BackColor = System.Drawing.Color.Gold
        Me.lblEventsNavigationBack10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEventsNavigationBack10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEventsNavigationBack10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventsNavigationBack10.Location = New System.Drawing.Point(30, 1)
        Me.lblEventsNavigationBack10.Name = "lblEventsNavigationBack10"
        Me.lblEventsNavigationBack10.Size = New System.Drawing.Size(19, 14)
        Me.lblEventsNavigationBack10.TabIndex = 1
        Me.lblEventsNavigationBack10.Text = "<<"
        Me.lblEventsNavigationBack10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEventsNavigationStart
        '
        Me.lblEventsNavigationStart.AutoSize = True
        Me.lblEventsNavigationStart.BackColor = System.Drawing.Color.Gold
        Me.lblEventsNavigationStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEventsNavigationStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEventsNavigationStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventsNavigationStart.Location = New System.Drawing.Point(1, 1)
        Me.lblEventsNavigationStart.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEventsNavigationStart.Name = "lblEventsNavigationStart"
        Me.lblEventsNavigationStart.Size = New System.Drawing.Size(25, 14)
        Me.lblEventsNavigationStart.TabIndex = 0
        Me.lblEventsNavigationStart.Text = "I<"
        Me.lblEventsNavigationStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClearEventsDetails
        '
        Me.lblClearEventsDetails.AutoSize = True
        Me.lblClearEventsDetails.BackColor = System.Drawing.Color.Gold
        Me.tlpUserEvent.SetColumnSpan(Me.lblClearEventsDetails, 2)
        Me.lblClearEventsDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblClearEventsDetails.Location = New System.Drawing.Point(426, 106)
        Me.lblClearEventsDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.lblClearEventsDetails.Name = "lblClearEventsDetails"
        Me.lblClearEventsDetails.Size = New System.Drawing.Size(79, 14)
        Me.lblClearEventsDetails.TabIndex = 144
        Me.lblClearEventsDetails.Text = "lblClearEventsDetails"
        Me.lblClearEventsDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUserEdit
        '
        Me.lblUserEdit.AutoSize = True
        Me.lblUserEdit.BackColor = System.Drawing.Color.Gold
        Me.lblUserEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUserEdit.Location = New System.Drawing.Point(315, 106)
        Me.lblUserEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUserEdit.Name = "lblUserEdit"
        Me.lblUserEdit.Size = New System.Drawing.Size(73, 14)
        Me.lblUserEdit.TabIndex = 145
        Me.lblUserEdit.Text = "lbluserEdit"
        Me.lblUserEdit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEID
        '
        Me.lblEID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEID.AutoSize = True
        Me.lblEID.BackColor = System.Drawing.Color.Transparent
        Me.lblEID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEID.Location = New System.Drawing.Point(469, 1)
        Me.lblEID.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEID.Name = "lblEID"
        Me.lblEID.Size = New System.Drawing.Size(10, 13)
        Me.lblEID.TabIndex = 146
        Me.lblEID.Text = "-"
        Me.lblEID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvScenariosEvents
        '
        Me.dgvScenariosEvents.AllowUserToAddRows = False
        Me.dgvScenariosEvents.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvScenariosEvents.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvScenariosEvents.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgvScenariosEvents.BackgroundColor = System.Drawing.Color.White
        Me.dgvScenariosEvents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvScenariosEvents.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColScenarioEvent})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvScenariosEvents.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvScenariosEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvScenariosEvents.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvScenariosEvents.Location = New System.Drawing.Point(0, 0)
        Me.dgvScenariosEvents.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvScenariosEvents.MultiSelect = False
        Me.dgvScenariosEvents.Name = "dgvScenariosEvents"
        Me.dgvScenariosEvents.ReadOnly = True
        Me.dgvScenariosEvents.RowHeadersVisible = False
        Me.dgvScenariosEvents.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.dgvScenariosEvents.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvScenariosEvents.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvScenariosEvents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvScenariosEvents.ShowCellToolTips = False
        Me.dgvScenariosEvents.ShowEditingIcon = False
        Me.dgvScenariosEvents.Size = New System.Drawing.Size(219, 611)
        Me.dgvScenariosEvents.TabIndex = 0
        '
        'ColScenarioEvent
        '
        Me.ColScenarioEvent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColScenarioEvent.HeaderText = "ColScenarioEvent"
        Me.ColScenarioEvent.Name = "ColScenarioEvent"
        Me.ColScenarioEvent.ReadOnly = True
        Me.ColScenarioEvent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cmsReaderItem
        '
        Me.cmsReaderItem.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsReaderItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiReaderItemProperties, Me.tsmiReader_Online, Me.tsmiReader_Firmware_Update, Me.tsmiReader_Read_Properties, Me.tsmiReader_Send_Configuration, Me.tsmiCalibrate, Me.tsmiMemoryStatus, Me.tsmiDeleteAllFingerprints, Me.tsmiUploadUsersToReader, Me.tsmiDeletePendingUpdatesReader, Me.tsmiDeleteExpiredUsersFromReader})
        Me.cmsReaderItem.Name = "cmsReaderItem"
        Me.cmsReaderItem.Size = New System.Drawing.Size(254, 246)
        '
        'tsmiReaderItemProperties
        '
        Me.tsmiReaderItemProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiReaderItemProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiReaderItemProperties.Name = "tsmiReaderItemProperties"
        Me.tsmiReaderItemProperties.Size = New System.Drawing.Size(253, 22)
        Me.tsmiReaderItemProperties.Text = "tsmiReaderItemProperties"
        '
        'tsmiReader_Online
        '
        Me.tsmiReader_Online.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiReader_Online.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiReader_Online.Name = "tsmiReader_Online"
        Me.tsmiReader_Online.Size = New System.Drawing.Size(253, 22)
        Me.tsmiReader_Online.Text = "tsmiReader_Online"
        '
        'tsmiReader_Firmware_Update
        '
        Me.tsmiReader_Firmware_Update.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiReader_Firmware_Update.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiReader_Firmware_Update.Name = "tsmiReader_Firmware_Update"
        Me.tsmiReader_Firmware_Update.Size = New System.Drawing.Size(253, 22)
        Me.tsmiReader_Firmware_Update.Text = "tsmiReader_Firmware_Update"
        '
        'tsmiReader_Read_Properties
        '
        Me.tsmiReader_Read_Properties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiReader_Read_Properties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiReader_Read_Properties.Name = "tsmiReader_Read_Properties"
        Me.tsmiReader_Read_Properties.Size = New System.Drawing.Size(253, 22)
        Me.tsmiReader_Read_Properties.Text = "tsmiReader_Read_Properties"
        '
        'tsmiReader_Send_Configuration
        '
        Me.tsmiReader_Send_Configuration.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiReader_Send_Configuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiReader_Send_Configuration.Name = "tsmiReader_Send_Configuration"
        Me.tsmiReader_Send_Configuration.Size = New System.Drawing.Size(253, 22)
        Me.tsmiReader_Send_Configuration.Text = "tsmiReader_Send_Configuration"
        '
        'tsmiCalibrate
        '
        Me.tsmiCalibrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiCalibrate.Name = "tsmiCalibrate"
        Me.tsmiCalibrate.Size = New System.Drawing.Size(253, 22)
        Me.tsmiCalibrate.Text = "tsmiCalibrate"
        '
        'tsmiMemoryStatus
        '
        Me.tsmiMemoryStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiMemoryStatus.Name = "tsmiMemoryStatus"
        Me.tsmiMemoryStatus.Size = New System.Drawing.Size(253, 22)
        Me.tsmiMemoryStatus.Text = "tsmiMemoryStatus"
        '
        'tsmiDeleteAllFingerprints
        '
        Me.tsmiDeleteAllFingerprints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDeleteAllFingerprints.Name = "tsmiDeleteAllFingerprints"
        Me.tsmiDeleteAllFingerprints.Size = New System.Drawing.Size(253, 22)
        Me.tsmiDeleteAllFingerprints.Text = "tsmiDeleteAllFingerprints"
        '
        'tsmiUploadUsersToReader
        '
        Me.tsmiUploadUsersToReader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiUploadUsersToReader.Name = "tsmiUploadUsersToReader"
        Me.tsmiUploadUsersToReader.Size = New System.Drawing.Size(253, 22)
        Me.tsmiUploadUsersToReader.Text = "tsmiUploadUsersToReader"
        '
        'tsmiDeletePendingUpdatesReader
        '
        Me.tsmiDeletePendingUpdatesReader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDeletePendingUpdatesReader.Name = "tsmiDeletePendingUpdatesReader"
        Me.tsmiDeletePendingUpdatesReader.Size = New System.Drawing.Size(253, 22)
        Me.tsmiDeletePendingUpdatesReader.Text = "tsmiDeletePendingUpdatesReader"
        '
        'tsmiDeleteExpiredUsersFromReader
        '
        Me.tsmiDeleteExpiredUsersFromReader.Name = "tsmiDeleteExpiredUsersFromReader"
        Me.tsmiDeleteExpiredUsersFromReader.Size = New System.Drawing.Size(253, 22)
        Me.tsmiDeleteExpiredUsersFromReader.Text = "Delete Expired users from reader"
        '
        'cmsPortals
        '
        Me.cmsPortals.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsPortals.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddPortal, Me.tsmiSearchPortals, Me.tsmiRefreshOnlineStatus})
        Me.cmsPortals.Name = "cmsPortals"
        Me.cmsPortals.Size = New System.Drawing.Size(204, 70)
        '
        'tsmiAddPortal
        '
        Me.tsmiAddPortal.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAddPortal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAddPortal.Name = "tsmiAddPortal"
        Me.tsmiAddPortal.Size = New System.Drawing.Size(203, 22)
        Me.tsmiAddPortal.Text = "tsmiAddPortal"
        '
        'tsmiSearchPortals
        '
        Me.tsmiSearchPortals.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiSearchPortals.Name = "tsmiSearchPortals"
        Me.tsmiSearchPortals.Size = New System.Drawing.Size(203, 22)
        Me.tsmiSearchPortals.Text = "tsmiSearchPortals"
        '
        'tsmiRefreshOnlineStatus
        '
        Me.tsmiRefreshOnlineStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiRefreshOnlineStatus.Name = "tsmiRefreshOnlineStatus"
        Me.tsmiRefreshOnlineStatus.Size = New System.Drawing.Size(203, 22)
        Me.tsmiRefreshOnlineStatus.Text = "tsmiRefreshOnlineStatus"
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.Color.White
        Me.mnuMain.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.mnuMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuDatabase, Me.mnuSettings, Me.tsmiBiometry, Me.tsmiRunScenarios, Me.tsmiCardPrinting, Me.tsmiLanguage, Me.tsmiHelp, Me.tsmiServerName, Me.tsmiConnectToServer, Me.tsmiDisconnect, Me.tsmiHardwareCommunication})
        Me.mnuMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1008, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.BackColor = System.Drawing.Color.White
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenLogsFolder, Me.tsmiExit})
        Me.mnuFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(59, 20)
        Me.mnuFile.Text = "&Program"
        '
        'tsmiOpenLogsFolder
        '
        Me.tsmiOpenLogsFolder.Enabled = False
        Me.tsmiOpenLogsFolder.Name = "tsmiOpenLogsFolder"
        Me.tsmiOpenLogsFolder.Size = New System.Drawing.Size(171, 22)
        Me.tsmiOpenLogsFolder.Text = "tsmiOpenLogsFolder"
        '
        'tsmiExit
        '
        Me.tsmiExit.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiExit.Name = "tsmiExit"
        Me.tsmiExit.Size = New System.Drawing.Size(171, 22)
        Me.tsmiExit.Text = "E&xit"
        '
        'mnuView
        '
        Me.mnuView.BackColor = System.Drawing.Color.White
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiClear_Events, Me.tsmiClearEventsFilters, Me.tsmiSaveEventsFilter, Me.tsmiSaveAsDefaultEventFilter, Me.tsmiLoadEventsFilter})
        Me.mnuView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "&View"
        '
        'tsmiClear_Events
        '
        Me.tsmiClear_Events.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiClear_Events.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsmiClear_Events.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiClear_Events.Name = "tsmiClear_Events"
        Me.tsmiClear_Events.Size = New System.Drawing.Size(216, 22)
        Me.tsmiClear_Events.Text = "Clear event table"
        '
        'tsmiClearEventsFilters
        '
        Me.tsmiClearEventsFilters.Name = "tsmiClearEventsFilters"
        Me.tsmiClearEventsFilters.Size = New System.Drawing.Size(216, 22)
        Me.tsmiClearEventsFilters.Text = "tsmiClearEventsFilters"
        '
        'tsmiSaveEventsFilter
        '
        Me.tsmiSaveEventsFilter.Name = "tsmiSaveEventsFilter"
        Me.tsmiSaveEventsFilter.Size = New System.Drawing.Size(216, 22)
        Me.tsmiSaveEventsFilter.Text = "tsmiSaveEventsFilter"
        '
        'tsmiSaveAsDefaultEventFilter
        '
        Me.tsmiSaveAsDefaultEventFilter.Name = "tsmiSaveAsDefaultEventFilter"
        Me.tsmiSaveAsDefaultEventFilter.Size = New System.Drawing.Size(216, 22)
        Me.tsmiSaveAsDefaultEventFilter.Text = "tsmiSaveAsDefaultEventFilter"
        '
        'tsmiLoadEventsFilter
        '
        Me.tsmiLoadEventsFilter.Name = "tsmiLoadEventsFilter"
        Me.tsmiLoadEventsFilter.Size = New System.Drawing.Size(216, 22)
        Me.tsmiLoadEventsFilter.Text = "tsmiLoadEventsFilter"
        '
        'mnuDatabase
        '
        Me.mnuDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDeleteEvents, Me.tsmiBackupDatabase})
        Me.mnuDatabase.Name = "mnuDatabase"
        Me.mnuDatabase.Size = New System.Drawing.Size(85, 20)
        Me.mnuDatabase.Text = "mnuDatabase"
        Me.mnuDatabase.Visible = False
        '
        'tsmiDeleteEvents
        '
        Me.tsmiDeleteEvents.Name = "tsmiDeleteEvents"
        Me.tsmiDeleteEvents.Size = New System.Drawing.Size(173, 22)
        Me.tsmiDeleteEvents.Text = "tsmiDeleteEvents"
        '
        'tsmiBackupDatabase
        '
        Me.tsmiBackupDatabase.Name = "tsmiBackupDatabase"
        Me.tsmiBackupDatabase.Size = New System.Drawing.Size(173, 22)
        Me.tsmiBackupDatabase.Text = "tsmiBackupDatabase"
        '
        'mnuSettings
        '
        Me.mnuSettings.BackColor = System.Drawing.Color.White
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiWiegand, Me.tsmiSystem_Parameters, Me.tsmiWebReport, Me.tsmiAutomaticFireReportPrinting, Me.tsmiScheduled_Tasks, Me.tsmiMailSettings, Me.tsmiImportExport, Me.tsmiClientParameters, Me.tsmiPendingUpdates, Me.tsmiServers, Me.tsmiRestartServer, Me.tsmiScenarios, Me.TsmiQRCode})
        Me.mnuSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(58, 20)
        Me.mnuSettings.Text = "&Settings"
        '
        'tsmiWiegand
        '
        Me.tsmiWiegand.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiWiegand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiWiegand.Name = "tsmiWiegand"
        Me.tsmiWiegand.Size = New System.Drawing.Size(236, 30)
        Me.tsmiWiegand.Text = "Wiegand"
        '
        'tsmiSystem_Parameters
        '
        Me.tsmiSystem_Parameters.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiSystem_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiSystem_Parameters.Name = "tsmiSystem_Parameters"
        Me.tsmiSystem_Parameters.Size = New System.Drawing.Size(236, 30)
        Me.tsmiSystem_Parameters.Text = "System parameters"
        '
        'tsmiWebReport
        '
        Me.tsmiWebReport.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiWebReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiWebReport.Name = "tsmiWebReport"
        Me.tsmiWebReport.Size = New System.Drawing.Size(236, 30)
        Me.tsmiWebReport.Text = "Web service"
        '
        'tsmiAutomaticFireReportPrinting
        '
        Me.tsmiAutomaticFireReportPrinting.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAutomaticFireReportPrinting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAutomaticFireReportPrinting.Name = "tsmiAutomaticFireReportPrinting"
        Me.tsmiAutomaticFireReportPrinting.Size = New System.Drawing.Size(236, 30)
        Me.tsmiAutomaticFireReportPrinting.Text = "tsmiAutomaticFireReportPrinting"
        '
        'tsmiScheduled_Tasks
        '
        Me.tsmiScheduled_Tasks.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiScheduled_Tasks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiScheduled_Tasks.Name = "tsmiScheduled_Tasks"
        Me.tsmiScheduled_Tasks.Size = New System.Drawing.Size(236, 30)
        Me.tsmiScheduled_Tasks.Text = "tsmiScheduled_Tasks"
        '
        'tsmiMailSettings
        '
        Me.tsmiMailSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiMailSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiMailSettings.Name = "tsmiMailSettings"
        Me.tsmiMailSettings.Size = New System.Drawing.Size(236, 30)
        Me.tsmiMailSettings.Text = "tsmiMailSettings"
        '
        'tsmiImportExport
        '
        Me.tsmiImportExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImport, Me.tsmiExport, Me.tsmiExcelTemplate})
        Me.tsmiImportExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiImportExport.Name = "tsmiImportExport"
        Me.tsmiImportExport.Size = New System.Drawing.Size(236, 30)
        Me.tsmiImportExport.Text = "tsmiImportExport"
        '
        'tsmiImport
        '
        Me.tsmiImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiImport.Name = "tsmiImport"
        Me.tsmiImport.Size = New System.Drawing.Size(162, 22)
        Me.tsmiImport.Text = "tsmiImport"
        '
        'tsmiExport
        '
        Me.tsmiExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiExport.Name = "tsmiExport"
        Me.tsmiExport.Size = New System.Drawing.Size(162, 22)
        Me.tsmiExport.Text = "tsmiExport"
        '
        'tsmiExcelTemplate
        '
        Me.tsmiExcelTemplate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiExcelTemplate.Name = "tsmiExcelTemplate"
        Me.tsmiExcelTemplate.Size = New System.Drawing.Size(162, 22)
        Me.tsmiExcelTemplate.Text = "tsmiExcelTemplate"
        '
        'tsmiClientParameters
        '
        Me.tsmiClientParameters.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiClientParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiClientParameters.Name = "tsmiClientParameters"
        Me.tsmiClientParameters.Size = New System.Drawing.Size(236, 30)
        Me.tsmiClientParameters.Text = "tsmiClientParameters"
        '
        'tsmiPendingUpdates
        '
        Me.tsmiPendingUpdates.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiPendingUpdates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiPendingUpdates.Name = "tsmiPendingUpdates"
        Me.tsmiPendingUpdates.Size = New System.Drawing.Size(236, 30)
        Me.tsmiPendingUpdates.Text = "tsmiPendingUpdates"
        '
        'tsmiServers
        '
        Me.tsmiServers.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiServers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiServers.Name = "tsmiServers"
        Me.tsmiServers.Size = New System.Drawing.Size(236, 30)
        Me.tsmiServers.Text = "tsmiServers"
        '
        'tsmiRestartServer
        '
        Me.tsmiRestartServer.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiRestartServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiRestartServer.Name = "tsmiRestartServer"
        Me.tsmiRestartServer.Size = New System.Drawing.Size(236, 30)
        Me.tsmiRestartServer.Text = "tsmiRestartServer"
        '
        'tsmiScenarios
        '
        Me.tsmiScenarios.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiScenarios.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiScenarios.Name = "tsmiScenarios"
        Me.tsmiScenarios.Size = New System.Drawing.Size(236, 30)
        Me.tsmiScenarios.Text = "tsmiScenarios"
        '
        'TsmiQRCode
        '
        Me.TsmiQRCode.Image = My.Resources.imgQRCode
        Me.TsmiQRCode.Name = "TsmiQRCode"
        Me.TsmiQRCode.Size = New System.Drawing.Size(236, 30)
        Me.TsmiQRCode.Text = "tsmiQRCode"
        Me.TsmiQRCode.Visible = False
        '
        'tsmiBiometry
        '
        Me.tsmiBiometry.BackColor = System.Drawing.Color.White
        Me.tsmiBiometry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMemoryStatusMainMenu, Me.tsmiDeleteExpiredUsersFromAllReaders})
        Me.tsmiBiometry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiBiometry.Name = "tsmiBiometry"
        Me.tsmiBiometry.Size = New System.Drawing.Size(80, 20)
        Me.tsmiBiometry.Text = "tsmiBiometry"
        '
        'tsmiMemoryStatusMainMenu
        '
        Me.tsmiMemoryStatusMainMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiMemoryStatusMainMenu.Name = "tsmiMemoryStatusMainMenu"
        Me.tsmiMemoryStatusMainMenu.Size = New System.Drawing.Size(262, 22)
        Me.tsmiMemoryStatusMainMenu.Text = "tsmiMemoryStatusMainMenu"
        '
        'tsmiDeleteExpiredUsersFromAllReaders
        '
        Me.tsmiDeleteExpiredUsersFromAllReaders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDeleteExpiredUsersFromAllReaders.Name = "tsmiDeleteExpiredUsersFromAllReaders"
        Me.tsmiDeleteExpiredUsersFromAllReaders.Size = New System.Drawing.Size(262, 22)
        Me.tsmiDeleteExpiredUsersFromAllReaders.Text = "tsmiDeleteExpiredUsersFromAllReaders"
        '
        'tsmiRunScenarios
        '
        Me.tsmiRunScenarios.BackColor = System.Drawing.Color.White
        Me.tsmiRunScenarios.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiRunScenarios.Name = "tsmiRunScenarios"
        Me.tsmiRunScenarios.Size = New System.Drawing.Size(103, 20)
        Me.tsmiRunScenarios.Text = "tsmiRunScenarios"
        '
        'tsmiCardPrinting
        '
        Me.tsmiCardPrinting.BackColor = System.Drawing.Color.White
        Me.tsmiCardPrinting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPrintCards, Me.tsmiCardDesign})
        Me.tsmiCardPrinting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiCardPrinting.Name = "tsmiCardPrinting"
        Me.tsmiCardPrinting.Size = New System.Drawing.Size(97, 20)
        Me.tsmiCardPrinting.Text = "tsmiCardPrinting"
        '
        'tsmiPrintCards
        '
        Me.tsmiPrintCards.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiPrintCards.Name = "tsmiPrintCards"
        Me.tsmiPrintCards.Size = New System.Drawing.Size(148, 22)
        Me.tsmiPrintCards.Text = "tsmiPrintCards"
        '
        'tsmiCardDesign
        '
        Me.tsmiCardDesign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiCardDesign.Name = "tsmiCardDesign"
        Me.tsmiCardDesign.Size = New System.Drawing.Size(148, 22)
        Me.tsmiCardDesign.Text = "tsmiCardDesign"
        '
        'tsmiLanguage
        '
        Me.tsmiLanguage.BackColor = System.Drawing.Color.White
        Me.tsmiLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiEnglish, Me.tsmiItalian, Me.tsmiSpanish, Me.tsmiDuch, Me.tsmiFrench, Me.tsmiGerman, Me.tsmiMakedonski, Me.tsmiCeski, Me.tsmiPolski, Me.tsmiPortugal, Me.tsmiAlbanian})
        Me.tsmiLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiLanguage.Name = "tsmiLanguage"
        Me.tsmiLanguage.Size = New System.Drawing.Size(52, 20)
        Me.tsmiLanguage.Text = "English"
        '
        'tsmiEnglish
        '
        Me.tsmiEnglish.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiEnglish.Name = "tsmiEnglish"
        Me.tsmiEnglish.Size = New System.Drawing.Size(180, 22)
        Me.tsmiEnglish.Tag = "1"
        Me.tsmiEnglish.Text = "English"
        '
        'tsmiItalian
        '
        Me.tsmiItalian.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiItalian.Name = "tsmiItalian"
        Me.tsmiItalian.Size = New System.Drawing.Size(180, 22)
        Me.tsmiItalian.Tag = "2"
        Me.tsmiItalian.Text = "Italiano"
        '
        'tsmiSpanish
        '
        Me.tsmiSpanish.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiSpanish.Name = "tsmiSpanish"
        Me.tsmiSpanish.Size = New System.Drawing.Size(180, 22)
        Me.tsmiSpanish.Tag = "3"
        Me.tsmiSpanish.Text = "Español"
        '
        'tsmiDuch
        '
        Me.tsmiDuch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDuch.Name = "tsmiDuch"
        Me.tsmiDuch.Size = New System.Drawing.Size(180, 22)
        Me.tsmiDuch.Tag = "4"
        Me.tsmiDuch.Text = "Nederlands"
        '
        'tsmiFrench
        '
        Me.tsmiFrench.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiFrench.Name = "tsmiFrench"
        Me.tsmiFrench.Size = New System.Drawing.Size(180, 22)
        Me.tsmiFrench.Tag = "5"
        Me.tsmiFrench.Text = "Français"
        '
        'tsmiGerman
        '
        Me.tsmiGerman.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiGerman.Name = "tsmiGerman"
        Me.tsmiGerman.ShowShortcutKeys = False
        Me.tsmiGerman.Size = New System.Drawing.Size(180, 22)
        Me.tsmiGerman.Tag = "6"
        Me.tsmiGerman.Text = "Deutsch"
        '
        'tsmiMakedonski
        '
        Me.tsmiMakedonski.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiMakedonski.Name = "tsmiMakedonski"
        Me.tsmiMakedonski.Size = New System.Drawing.Size(180, 22)
        Me.tsmiMakedonski.Tag = "7"
        Me.tsmiMakedonski.Text = "Македонски"
        '
        'tsmiCeski
        '
        Me.tsmiCeski.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiCeski.Name = "tsmiCeski"
        Me.tsmiCeski.Size = New System.Drawing.Size(180, 22)
        Me.tsmiCeski.Tag = "8"
        Me.tsmiCeski.Text = "Český"
        '
        'tsmiPolski
        '
        Me.tsmiPolski.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiPolski.Name = "tsmiPolski"
        Me.tsmiPolski.Size = New System.Drawing.Size(180, 22)
        Me.tsmiPolski.Tag = "9"
        Me.tsmiPolski.Text = "Polski"
        '
        'tsmiPortugal
        '
        Me.tsmiPortugal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiPortugal.Name = "tsmiPortugal"
        Me.tsmiPortugal.Size = New System.Drawing.Size(180, 22)
        Me.tsmiPortugal.Tag = "10"
        Me.tsmiPortugal.Text = "Português"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.BackColor = System.Drawing.Color.White
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiContents, Me.tsmiAboutMELNEZO, Me.BtnCheckUpdates})
        Me.tsmiHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(59, 20)
        Me.tsmiHelp.Text = "tsmiHelp"
        '
        'tsmiContents
        '
        Me.tsmiContents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiContents.Name = "tsmiContents"
        Me.tsmiContents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmiContents.Size = New System.Drawing.Size(167, 30)
        Me.tsmiContents.Text = "tsmiContents"
        '
        'tsmiAboutMELNEZO
        '
        Me.tsmiAboutMELNEZO.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAboutMELNEZO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAboutMELNEZO.Name = "tsmiAboutMELNEZO"
        Me.tsmiAboutMELNEZO.Size = New System.Drawing.Size(167, 30)
        Me.tsmiAboutMELNEZO.Text = "tsmiAboutMELNEZO"
        '
        'BtnCheckUpdates
        '
        Me.BtnCheckUpdates.Image = My.Resources.imgUpdateSoftware
        Me.BtnCheckUpdates.Name = "BtnCheckUpdates"
        Me.BtnCheckUpdates.Size = New System.Drawing.Size(167, 30)
        Me.BtnCheckUpdates.Text = "btnCheckUpdates"
        '
        'tsmiServerName
        '
        Me.tsmiServerName.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsmiServerName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiServerName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmiServerName.Name = "tsmiServerName"
        Me.tsmiServerName.Padding = New System.Windows.Forms.Padding(10, 0, 15, 0)
        Me.tsmiServerName.Size = New System.Drawing.Size(114, 20)
        Me.tsmiServerName.Text = "tsmiServerName"
        '
        'tsmiConnectToServer
        '
        Me.tsmiConnectToServer.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsmiConnectToServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiConnectToServer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmiConnectToServer.Name = "tsmiConnectToServer"
        Me.tsmiConnectToServer.Size = New System.Drawing.Size(74, 20)
        Me.tsmiConnectToServer.Text = "Connect To"
        Me.tsmiConnectToServer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tsmiConnectToServer.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'tsmiDisconnect
        '
        Me.tsmiDisconnect.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsmiDisconnect.Enabled = False
        Me.tsmiDisconnect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDisconnect.Name = "tsmiDisconnect"
        Me.tsmiDisconnect.Size = New System.Drawing.Size(90, 20)
        Me.tsmiDisconnect.Text = "tsmiDisconnect"
        '
        'tsmiHardwareCommunication
        '
        Me.tsmiHardwareCommunication.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiHardwareCommunication.Margin = New System.Windows.Forms.Padding(70, 0, 0, 0)
        Me.tsmiHardwareCommunication.Name = "tsmiHardwareCommunication"
        Me.tsmiHardwareCommunication.Size = New System.Drawing.Size(157, 20)
        Me.tsmiHardwareCommunication.Text = "tsmiHardwareCommunication"
        Me.tsmiHardwareCommunication.Visible = False
        '
        'cmsPortal
        '
        Me.cmsPortal.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsPortal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddController, Me.tsmiEditPortal, Me.tsmiDeletePortal, Me.tsmiSearchControllers, Me.tsmiPortal_Firmware_Uppdate, Me.tsmiStartPullingPortal, Me.tsmiStopPullingPortal})
        Me.cmsPortal.Name = "cmsPortal"
        Me.cmsPortal.Size = New System.Drawing.Size(233, 158)
        '
        'tsmiAddController
        '
        Me.tsmiAddController.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAddController.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddEWS})
        Me.tsmiAddController.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAddController.Name = "tsmiAddController"
        Me.tsmiAddController.Size = New System.Drawing.Size(232, 22)
        Me.tsmiAddController.Text = "tsmiAddController"
        '
        'tsmiAddEWS
        '
        Me.tsmiAddEWS.BackColor = System.Drawing.Color.Silver
        Me.tsmiAddEWS.ForeColor = System.Drawing.Color.Black
        Me.tsmiAddEWS.Name = "tsmiAddEWS"
        Me.tsmiAddEWS.Size = New System.Drawing.Size(97, 22)
        Me.tsmiAddEWS.Text = "EWS"
        '
        'tsmiEditPortal
        '
        Me.tsmiEditPortal.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiEditPortal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiEditPortal.Name = "tsmiEditPortal"
        Me.tsmiEditPortal.Size = New System.Drawing.Size(232, 22)
        Me.tsmiEditPortal.Text = "tsmiEditPortal"
        '
        'tsmiDeletePortal
        '
        Me.tsmiDeletePortal.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDeletePortal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDeletePortal.Name = "tsmiDeletePortal"
        Me.tsmiDeletePortal.Size = New System.Drawing.Size(232, 22)
        Me.tsmiDeletePortal.Text = "tsmiDeletePortal"
        '
        'tsmiSearchControllers
        '
        Me.tsmiSearchControllers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiSearchControllers.Name = "tsmiSearchControllers"
        Me.tsmiSearchControllers.Size = New System.Drawing.Size(232, 22)
        Me.tsmiSearchControllers.Text = "tsmiSearchControllers"
        '
        'tsmiPortal_Firmware_Uppdate
        '
        Me.tsmiPortal_Firmware_Uppdate.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiPortal_Firmware_Uppdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiPortal_Firmware_Uppdate.Name = "tsmiPortal_Firmware_Uppdate"
        Me.tsmiPortal_Firmware_Uppdate.Size = New System.Drawing.Size(232, 22)
        Me.tsmiPortal_Firmware_Uppdate.Text = "tsmiPortal_Firmware_Uppdate"
        '
        'tsmiStartPullingPortal
        '
        Me.tsmiStartPullingPortal.Name = "tsmiStartPullingPortal"
        Me.tsmiStartPullingPortal.Size = New System.Drawing.Size(232, 22)
        Me.tsmiStartPullingPortal.Text = "tsmiStartPullingPortal"
        '
        'tsmiStopPullingPortal
        '
        Me.tsmiStopPullingPortal.Name = "tsmiStopPullingPortal"
        Me.tsmiStopPullingPortal.Size = New System.Drawing.Size(232, 22)
        Me.tsmiStopPullingPortal.Text = "tsmiStopPullingPortal"
        '
        'cmsController
        '
        Me.cmsController.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsController.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiControllerProperties, Me.tsmiStartPool, Me.tsmiStopPool, Me.tsmiConfigure, Me.tsmiControllerSetTime, Me.tsmiReloadKeys, Me.tsmiControlerDelete, Me.tsmiController_Firmware_Uppdate, Me.tsmiController_Check_online, Me.tsmiController_Read_Settings, Me.tsmiController_ResetAPB, Me.tsmiDeletePendingUpdatesController, Me.tsmiCopySettingsToOtherControllers, Me.tsmiSetCounter, Me.tsmiGetCounter})
        Me.cmsController.Name = "cmsController"
        Me.cmsController.Size = New System.Drawing.Size(271, 334)
        '
        'tsmiControllerProperties
        '
        Me.tsmiControllerProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiControllerProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiControllerProperties.Name = "tsmiControllerProperties"
        Me.tsmiControllerProperties.Size = New System.Drawing.Size(270, 22)
        Me.tsmiControllerProperties.Text = "tsmiControllerProperties"
        '
        'tsmiStartPool
        '
        Me.tsmiStartPool.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiStartPool.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiStartPool.Name = "tsmiStartPool"
        Me.tsmiStartPool.Size = New System.Drawing.Size(270, 22)
        Me.tsmiStartPool.Text = "tsmiStartPool"
        '
        'tsmiStopPool
        '
        Me.tsmiStopPool.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiStopPool.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiStopPool.Name = "tsmiStopPool"
        Me.tsmiStopPool.Size = New System.Drawing.Size(270, 22)
        Me.tsmiStopPool.Text = "tsmiStopPool"
        '
        'tsmiConfigure
        '
        Me.tsmiConfigure.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiConfigure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiConfigure.Name = "tsmiConfigure"
        Me.tsmiConfigure.Size = New System.Drawing.Size(270, 22)
        Me.tsmiConfigure.Text = "tsmiConfigure"
        '
        'tsmiControllerSetTime
        '
        Me.tsmiControllerSetTime.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiControllerSetTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiControllerSetTime.Name = "tsmiControllerSetTime"
        Me.tsmiControllerSetTime.Size = New System.Drawing.Size(270, 22)
        Me.tsmiControllerSetTime.Text = "tsmiControllerSetTime"
        '
        'tsmiReloadKeys
        '
        Me.tsmiReloadKeys.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiReloadKeys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiReloadKeys.Name = "tsmiReloadKeys"
        Me.tsmiReloadKeys.Size = New System.Drawing.Size(270, 22)
        Me.tsmiReloadKeys.Text = "Reload users"
        '
        'tsmiControlerDelete
        '
        Me.tsmiControlerDelete.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiControlerDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiControlerDelete.Name = "tsmiControlerDelete"
        Me.tsmiControlerDelete.Size = New System.Drawing.Size(270, 22)
        Me.tsmiControlerDelete.Text = "tsmiControlerDelete"
        '
        'tsmiController_Firmware_Uppdate
        '
        Me.tsmiController_Firmware_Uppdate.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiController_Firmware_Uppdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiController_Firmware_Uppdate.Name = "tsmiController_Firmware_Uppdate"
        Me.tsmiController_Firmware_Uppdate.Size = New System.Drawing.Size(270, 22)
        Me.tsmiController_Firmware_Uppdate.Text = "tsmiController_Firmware_Uppdate"
        '
        'tsmiController_Check_online
        '
        Me.tsmiController_Check_online.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiController_Check_online.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiController_Check_online.Name = "tsmiController_Check_online"
        Me.tsmiController_Check_online.Size = New System.Drawing.Size(270, 22)
        Me.tsmiController_Check_online.Text = "tsmiController_Check_online"
        '
        'tsmiController_Read_Settings
        '
        Me.tsmiController_Read_Settings.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiController_Read_Settings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiController_Read_Settings.Name = "tsmiController_Read_Settings"
        Me.tsmiController_Read_Settings.Size = New System.Drawing.Size(270, 22)
        Me.tsmiController_Read_Settings.Text = "tsmiController_Read_Settings"
        '
        'tsmiController_ResetAPB
        '
        Me.tsmiController_ResetAPB.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiController_ResetAPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiController_ResetAPB.Name = "tsmiController_ResetAPB"
        Me.tsmiController_ResetAPB.Size = New System.Drawing.Size(270, 22)
        Me.tsmiController_ResetAPB.Text = "tsmiController_ResetAPB"
        '
        'tsmiDeletePendingUpdatesController
        '
        Me.tsmiDeletePendingUpdatesController.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDeletePendingUpdatesController.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDeletePendingUpdatesController.Name = "tsmiDeletePendingUpdatesController"
        Me.tsmiDeletePendingUpdatesController.Size = New System.Drawing.Size(270, 22)
        Me.tsmiDeletePendingUpdatesController.Text = "tsmiDeletePendingUpdatesController"
        '
        'tsmiCopySettingsToOtherControllers
        '
        Me.tsmiCopySettingsToOtherControllers.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiCopySettingsToOtherControllers.Name = "tsmiCopySettingsToOtherControllers"
        Me.tsmiCopySettingsToOtherControllers.Size = New System.Drawing.Size(270, 22)
        Me.tsmiCopySettingsToOtherControllers.Text = "tsmiCopySettingsToOtherControllers"
        '
        'tsmiSetCounter
        '
        Me.tsmiSetCounter.Name = "tsmiSetCounter"
        Me.tsmiSetCounter.Size = New System.Drawing.Size(270, 22)
        Me.tsmiSetCounter.Text = "tsmiSetCounter"
        '
        'tsmiGetCounter
        '
        Me.tsmiGetCounter.Name = "tsmiGetCounter"
        Me.tsmiGetCounter.Size = New System.Drawing.Size(270, 22)
        Me.tsmiGetCounter.Text = "tsmiGetCounter"
        '
        'ssStatus
        '
        Me.ssStatus.AllowDrop = True
        Me.ssStatus.BackColor = System.Drawing.SystemColors.Control
        Me.ssStatus.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslLogin, Me.tssEventsConnected, Me.tssConnectedClients, Me.tssPendingUpdates, Me.tsslLicense, Me.pbLoadingTables, Me.tsslHelp, Me.tsslStopSound})
        Me.ssStatus.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ssStatus.Location = New System.Drawing.Point(0, 736)
        Me.ssStatus.Name = "ssStatus"
        Me.ssStatus.Size = New System.Drawing.Size(1008, 25)
        Me.ssStatus.TabIndex = 4
        Me.ssStatus.Tag = "XC"
        '
        'tsslLogin
        '
        Me.tsslLogin.BackColor = System.Drawing.SystemColors.Control
        Me.tsslLogin.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsslLogin.Margin = New System.Windows.Forms.Padding(0)
        Me.tsslLogin.Name = "tsslLogin"
        Me.tsslLogin.Size = New System.Drawing.Size(0, 0)
        '
        'tssEventsConnected
        '
        Me.tssEventsConnected.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssEventsConnected.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssEventsConnected.Margin = New System.Windows.Forms.Padding(0)
        Me.tssEventsConnected.Name = "tssEventsConnected"
        Me.tssEventsConnected.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.tssEventsConnected.Size = New System.Drawing.Size(21, 25)
        Me.tssEventsConnected.Text = ":"
        '
        'tssConnectedClients
        '
        Me.tssConnectedClients.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tssConnectedClients.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssConnectedClients.Margin = New System.Windows.Forms.Padding(0)
        Me.tssConnectedClients.Name = "tssConnectedClients"
        Me.tssConnectedClients.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.tssConnectedClients.Size = New System.Drawing.Size(21, 25)
        Me.tssConnectedClients.Text = ":"
        '
        'tssPendingUpdates
        '
        Me.tssPendingUpdates.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tssPendingUpdates.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tssPendingUpdates.Margin = New System.Windows.Forms.Padding(0)
        Me.tssPendingUpdates.Name = "tssPendingUpdates"
        Me.tssPendingUpdates.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.tssPendingUpdates.Size = New System.Drawing.Size(21, 25)
        Me.tssPendingUpdates.Text = ":"
        '
        'tsslLicense
        '
        Me.tsslLicense.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslLicense.Margin = New System.Windows.Forms.Padding(0)
        Me.tsslLicense.Name = "tsslLicense"
        Me.tsslLicense.Size = New System.Drawing.Size(84, 21)
        Me.tsslLicense.Text = "tsslLicense"
        '
        'pbLoadingTables
        '
        Me.pbLoadingTables.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.pbLoadingTables.Margin = New System.Windows.Forms.Padding(0)
        Me.pbLoadingTables.Name = "pbLoadingTables"
        Me.pbLoadingTables.Size = New System.Drawing.Size(200, 25)
        '
        'tsslHelp
        '
        Me.tsslHelp.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslHelp.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.tsslHelp.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslHelp.ForeColor = System.Drawing.Color.Blue
        Me.tsslHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.tsslHelp.Name = "tsslHelp"
        Me.tsslHelp.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.tsslHelp.Size = New System.Drawing.Size(41, 25)
        Me.tsslHelp.Text = "?"
        Me.tsslHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'tsslStopSound
        '
        Me.tsslStopSound.BackColor = System.Drawing.Color.Gainsboro
        Me.tsslStopSound.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslStopSound.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.tsslStopSound.Enabled = False
        Me.tsslStopSound.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslStopSound.ForeColor = System.Drawing.Color.Red
        Me.tsslStopSound.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsslStopSound.Margin = New System.Windows.Forms.Padding(0)
        Me.tsslStopSound.Name = "tsslStopSound"
        Me.tsslStopSound.Size = New System.Drawing.Size(90, 19)
        Me.tsslStopSound.Text = "tsslStopSound"
        '
        'cmsDoorItem
        '
        Me.cmsDoorItem.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsDoorItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDoorItemProperties, Me.tsmiDoorItemOpen, Me.tsmiDoorItemLock, Me.tsmiDoorItemUnlock})
        Me.cmsDoorItem.Name = "cmsDoorItem"
        Me.cmsDoorItem.Size = New System.Drawing.Size(201, 92)
        '
        'tsmiDoorItemProperties
        '
        Me.tsmiDoorItemProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorItemProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDoorItemProperties.Name = "tsmiDoorItemProperties"
        Me.tsmiDoorItemProperties.Size = New System.Drawing.Size(200, 22)
        Me.tsmiDoorItemProperties.Text = "tsmiDoorItemProperties"
        '
        'tsmiDoorItemOpen
        '
        Me.tsmiDoorItemOpen.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorItemOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDoorItemOpen.Name = "tsmiDoorItemOpen"
        Me.tsmiDoorItemOpen.Size = New System.Drawing.Size(200, 22)
        Me.tsmiDoorItemOpen.Text = "tsmiDoorItemOpen"
        '
        'tsmiDoorItemLock
        '
        Me.tsmiDoorItemLock.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorItemLock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDoorItemLock.Name = "tsmiDoorItemLock"
        Me.tsmiDoorItemLock.Size = New System.Drawing.Size(200, 22)
        Me.tsmiDoorItemLock.Text = "tsmiDoorItemLock"
        '
        'tsmiDoorItemUnlock
        '
        Me.tsmiDoorItemUnlock.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorItemUnlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDoorItemUnlock.Name = "tsmiDoorItemUnlock"
        Me.tsmiDoorItemUnlock.Size = New System.Drawing.Size(200, 22)
        Me.tsmiDoorItemUnlock.Text = "tsmiDoorItemUnlock"
        '
        'cmsFreeInputItem
        '
        Me.cmsFreeInputItem.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsFreeInputItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFreeInputProperties})
        Me.cmsFreeInputItem.Name = "cmsFreeInputItem"
        Me.cmsFreeInputItem.Size = New System.Drawing.Size(201, 26)
        '
        'tsmiFreeInputProperties
        '
        Me.tsmiFreeInputProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiFreeInputProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiFreeInputProperties.Name = "tsmiFreeInputProperties"
        Me.tsmiFreeInputProperties.Size = New System.Drawing.Size(200, 22)
        Me.tsmiFreeInputProperties.Text = "tsmiFreeInputProperties"
        '
        'cmsFreeOutput
        '
        Me.cmsFreeOutput.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsFreeOutput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFreeOutputProperties, Me.tsmiFreeOutputEnable, Me.tsmiFreeOutputDisable, Me.tsmiFreeOutputActivate, Me.tsmiOutputON, Me.tsmiOutputOFF})
        Me.cmsFreeOutput.Name = "cmsFreeOutput"
        Me.cmsFreeOutput.Size = New System.Drawing.Size(211, 136)
        '
        'tsmiFreeOutputProperties
        '
        Me.tsmiFreeOutputProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiFreeOutputProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiFreeOutputProperties.Name = "tsmiFreeOutputProperties"
        Me.tsmiFreeOutputProperties.Size = New System.Drawing.Size(210, 22)
        Me.tsmiFreeOutputProperties.Text = "tsmiFreeOutputProperties"
        '
        'tsmiFreeOutputEnable
        '
        Me.tsmiFreeOutputEnable.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiFreeOutputEnable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiFreeOutputEnable.Name = "tsmiFreeOutputEnable"
        Me.tsmiFreeOutputEnable.Size = New System.Drawing.Size(210, 22)
        Me.tsmiFreeOutputEnable.Text = "tsmiFreeOutputEnable"
        '
        'tsmiFreeOutputDisable
        '
        Me.tsmiFreeOutputDisable.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiFreeOutputDisable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiFreeOutputDisable.Name = "tsmiFreeOutputDisable"
        Me.tsmiFreeOutputDisable.Size = New System.Drawing.Size(210, 22)
        Me.tsmiFreeOutputDisable.Text = "tsmiFreeOutputDisable"
        '
        'tsmiFreeOutputActivate
        '
        Me.tsmiFreeOutputActivate.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiFreeOutputActivate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiFreeOutputActivate.Name = "tsmiFreeOutputActivate"
        Me.tsmiFreeOutputActivate.Size = New System.Drawing.Size(210, 22)
        Me.tsmiFreeOutputActivate.Text = "tsmiFreeOutputActivate"
        '
        'tsmiOutputON
        '
        Me.tsmiOutputON.Name = "tsmiOutputON"
        Me.tsmiOutputON.Size = New System.Drawing.Size(210, 22)
        Me.tsmiOutputON.Text = "tsmiOutputON"
        '
        'tsmiOutputOFF
        '
        Me.tsmiOutputOFF.Name = "tsmiOutputOFF"
        Me.tsmiOutputOFF.Size = New System.Drawing.Size(210, 22)
        Me.tsmiOutputOFF.Text = "tsmiOutputOFF"
        '
        'cmsOperators
        '
        Me.cmsOperators.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsOperators.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOperatorsAdd})
        Me.cmsOperators.Name = "cmsOperators"
        Me.cmsOperators.Size = New System.Drawing.Size(172, 26)
        '
        'tsmiOperatorsAdd
        '
        Me.tsmiOperatorsAdd.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiOperatorsAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiOperatorsAdd.Name = "tsmiOperatorsAdd"
        Me.tsmiOperatorsAdd.Size = New System.Drawing.Size(171, 22)
        Me.tsmiOperatorsAdd.Text = "tsmiOperatorsAdd"
        '
        'cmsOperator
        '
        Me.cmsOperator.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsOperator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOperatorProperties, Me.tsmiChangeOperatorPassword, Me.tsmiDeleteOperator})
        Me.cmsOperator.Name = "cmsOperator"
        Me.cmsOperator.Size = New System.Drawing.Size(236, 70)
        '
        'tsmiOperatorProperties
        '
        Me.tsmiOperatorProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiOperatorProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiOperatorProperties.Name = "tsmiOperatorProperties"
        Me.tsmiOperatorProperties.Size = New System.Drawing.Size(235, 22)
        Me.tsmiOperatorProperties.Text = "tsmiOperatorProperties"
        '
        'tsmiChangeOperatorPassword
        '
        Me.tsmiChangeOperatorPassword.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiChangeOperatorPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiChangeOperatorPassword.Name = "tsmiChangeOperatorPassword"
        Me.tsmiChangeOperatorPassword.Size = New System.Drawing.Size(235, 22)
        Me.tsmiChangeOperatorPassword.Text = "tsmiChangeOperatorPassword"
        '
        'tsmiDeleteOperator
        '
        Me.tsmiDeleteOperator.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDeleteOperator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDeleteOperator.Name = "tsmiDeleteOperator"
        Me.tsmiDeleteOperator.Size = New System.Drawing.Size(235, 22)
        Me.tsmiDeleteOperator.Text = "tsmiDeleteOperator"
        '
        'cmsArea
        '
        Me.cmsArea.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsArea.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAreaProperties, Me.tsmiAreaDelete})
        Me.cmsArea.Name = "cmsArea"
        Me.cmsArea.Size = New System.Drawing.Size(175, 48)
        '
        'tsmiAreaProperties
        '
        Me.tsmiAreaProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAreaProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAreaProperties.Name = "tsmiAreaProperties"
        Me.tsmiAreaProperties.Size = New System.Drawing.Size(174, 22)
        Me.tsmiAreaProperties.Text = "tsmiAreaProperties"
        '
        'tsmiAreaDelete
        '
        Me.tsmiAreaDelete.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAreaDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAreaDelete.Name = "tsmiAreaDelete"
        Me.tsmiAreaDelete.Size = New System.Drawing.Size(174, 22)
        Me.tsmiAreaDelete.Text = "tsmiAreaDelete"
        '
        'cmsSite
        '
        Me.cmsSite.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsSite.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSiteProperties, Me.tsmiSiteAddArea, Me.tsmiSiteDelete, Me.tsmiRiseSiteFire, Me.tsmiResetSiteFire, Me.tsmiMuster})
        Me.cmsSite.Name = "cmsSite"
        Me.cmsSite.Size = New System.Drawing.Size(170, 136)
        '
        'tsmiSiteProperties
        '
        Me.tsmiSiteProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiSiteProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiSiteProperties.Name = "tsmiSiteProperties"
        Me.tsmiSiteProperties.Size = New System.Drawing.Size(169, 22)
        Me.tsmiSiteProperties.Text = "tsmiSiteProperties"
        '
        'tsmiSiteAddArea
        '
        Me.tsmiSiteAddArea.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiSiteAddArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiSiteAddArea.Name = "tsmiSiteAddArea"
        Me.tsmiSiteAddArea.Size = New System.Drawing.Size(169, 22)
        Me.tsmiSiteAddArea.Text = "tsmiSiteAddArea"
        '
        'tsmiSiteDelete
        '
        Me.tsmiSiteDelete.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiSiteDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiSiteDelete.Name = "tsmiSiteDelete"
        Me.tsmiSiteDelete.Size = New System.Drawing.Size(169, 22)
        Me.tsmiSiteDelete.Text = "tsmiSiteDelete"
        '
        'tsmiRiseSiteFire
        '
        Me.tsmiRiseSiteFire.Name = "tsmiRiseSiteFire"
        Me.tsmiRiseSiteFire.Size = New System.Drawing.Size(169, 22)
        Me.tsmiRiseSiteFire.Text = "tsmiRiseSiteFire"
        '
        'tsmiResetSiteFire
        '
        Me.tsmiResetSiteFire.Name = "tsmiResetSiteFire"
        Me.tsmiResetSiteFire.Size = New System.Drawing.Size(169, 22)
        Me.tsmiResetSiteFire.Text = "tsmiResetSiteFire"
        '
        'tsmiMuster
        '
        Me.tsmiMuster.Name = "tsmiMuster"
        Me.tsmiMuster.Size = New System.Drawing.Size(169, 22)
        Me.tsmiMuster.Text = "tsmiMuster"
        '
        'cmsSites
        '
        Me.cmsSites.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsSites.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSiteAddSite})
        Me.cmsSites.Name = "cmsSites"
        Me.cmsSites.Size = New System.Drawing.Size(158, 26)
        '
        'tsmiSiteAddSite
        '
        Me.tsmiSiteAddSite.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiSiteAddSite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiSiteAddSite.Name = "tsmiSiteAddSite"
        Me.tsmiSiteAddSite.Size = New System.Drawing.Size(157, 22)
        Me.tsmiSiteAddSite.Text = "tsmiSiteAddSite"
        '
        'cmsAccessLevels
        '
        Me.cmsAccessLevels.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsAccessLevels.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAccessLevelAddAL})
        Me.cmsAccessLevels.Name = "cmsAccessLevels"
        Me.cmsAccessLevels.Size = New System.Drawing.Size(197, 26)
        '
        'tsmiAccessLevelAddAL
        '
        Me.tsmiAccessLevelAddAL.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAccessLevelAddAL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAccessLevelAddAL.Name = "tsmiAccessLevelAddAL"
        Me.tsmiAccessLevelAddAL.Size = New System.Drawing.Size(196, 22)
        Me.tsmiAccessLevelAddAL.Text = "tsmiAccessLevelAddAL"
        '
        'cmsAccessLevel
        '
        Me.cmsAccessLevel.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsAccessLevel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiALProperties, Me.tsmiALDelete})
        Me.cmsAccessLevel.Name = "cmsAccessLevel"
        Me.cmsAccessLevel.Size = New System.Drawing.Size(165, 48)
        '
        'tsmiALProperties
        '
        Me.tsmiALProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiALProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiALProperties.Name = "tsmiALProperties"
        Me.tsmiALProperties.Size = New System.Drawing.Size(164, 22)
        Me.tsmiALProperties.Text = "tsmiALProperties"
        '
        'tsmiALDelete
        '
        Me.tsmiALDelete.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiALDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiALDelete.Name = "tsmiALDelete"
        Me.tsmiALDelete.Size = New System.Drawing.Size(164, 22)
        Me.tsmiALDelete.Text = "tsmiALDelete"
        '
        'cmsDepartments
        '
        Me.cmsDepartments.BackColor = System.Drawing.Color.DarkGray
        Me.cmsDepartments.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsDepartments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDepartments_Add})
        Me.cmsDepartments.Name = "cmsDepartments"
        Me.cmsDepartments.Size = New System.Drawing.Size(193, 26)
        '
        'tsmiDepartments_Add
        '
        Me.tsmiDepartments_Add.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDepartments_Add.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDepartments_Add.Name = "tsmiDepartments_Add"
        Me.tsmiDepartments_Add.Size = New System.Drawing.Size(192, 22)
        Me.tsmiDepartments_Add.Text = "tsmiDepartments_Add"
        '
        'cmsDepartment
        '
        Me.cmsDepartment.BackColor = System.Drawing.Color.DarkGray
        Me.cmsDepartment.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsDepartment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDepartment_Edit, Me.tsmiDepartment_Delete})
        Me.cmsDepartment.Name = "cmsDepartment"
        Me.cmsDepartment.Size = New System.Drawing.Size(199, 48)
        '
        'tsmiDepartment_Edit
        '
        Me.tsmiDepartment_Edit.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDepartment_Edit.Name = "tsmiDepartment_Edit"
        Me.tsmiDepartment_Edit.Size = New System.Drawing.Size(198, 22)
        Me.tsmiDepartment_Edit.Text = "tsmiDepartment_Edit"
        '
        'tsmiDepartment_Delete
        '
        Me.tsmiDepartment_Delete.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDepartment_Delete.Name = "tsmiDepartment_Delete"
        Me.tsmiDepartment_Delete.Size = New System.Drawing.Size(198, 22)
        Me.tsmiDepartment_Delete.Text = "tsmiDepartment_Delete"
        '
        'cmsWorkGroups
        '
        Me.cmsWorkGroups.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsWorkGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddWorkgroup})
        Me.cmsWorkGroups.Name = "cmsWorkGroups"
        Me.cmsWorkGroups.Size = New System.Drawing.Size(180, 26)
        '
        'tsmiAddWorkgroup
        '
        Me.tsmiAddWorkgroup.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAddWorkgroup.ForeColor = System.Drawing.Color.Black
        Me.tsmiAddWorkgroup.Name = "tsmiAddWorkgroup"
        Me.tsmiAddWorkgroup.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAddWorkgroup.Text = "tsmiAddWorkgroup"
        '
        'cmsWorkgroup
        '
        Me.cmsWorkgroup.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsWorkgroup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiWorkgroupProperties, Me.tsmiWorkgroup_AddShift, Me.tsmiWorkgroup_Delete})
        Me.cmsWorkgroup.Name = "cmsWorkgroup"
        Me.cmsWorkgroup.Size = New System.Drawing.Size(211, 70)
        '
        'tsmiWorkgroupProperties
        '
        Me.tsmiWorkgroupProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiWorkgroupProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiWorkgroupProperties.Name = "tsmiWorkgroupProperties"
        Me.tsmiWorkgroupProperties.Size = New System.Drawing.Size(210, 22)
        Me.tsmiWorkgroupProperties.Text = "tsmiWorkgroupProperties"
        '
        'tsmiWorkgroup_AddShift
        '
        Me.tsmiWorkgroup_AddShift.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiWorkgroup_AddShift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiWorkgroup_AddShift.Name = "tsmiWorkgroup_AddShift"
        Me.tsmiWorkgroup_AddShift.Size = New System.Drawing.Size(210, 22)
        Me.tsmiWorkgroup_AddShift.Text = "tsmiWorkgroup_AddShift"
        '
        'tsmiWorkgroup_Delete
        '
        Me.tsmiWorkgroup_Delete.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiWorkgroup_Delete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiWorkgroup_Delete.Name = "tsmiWorkgroup_Delete"
        Me.tsmiWorkgroup_Delete.Size = New System.Drawing.Size(210, 22)
        Me.tsmiWorkgroup_Delete.Text = "Delete workgroup"
        '
        'cmsShift
        '
        Me.cmsShift.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsShift.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiShift_Properties, Me.tsmiShift_Delete})
        Me.cmsShift.Name = "cmsShift"
        Me.cmsShift.Size = New System.Drawing.Size(180, 48)
        '
        'tsmiShift_Properties
        '
        Me.tsmiShift_Properties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiShift_Properties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiShift_Properties.Name = "tsmiShift_Properties"
        Me.tsmiShift_Properties.Size = New System.Drawing.Size(179, 22)
        Me.tsmiShift_Properties.Text = "tsmiShift_Properties"
        '
        'tsmiShift_Delete
        '
        Me.tsmiShift_Delete.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiShift_Delete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiShift_Delete.Name = "tsmiShift_Delete"
        Me.tsmiShift_Delete.Size = New System.Drawing.Size(179, 22)
        Me.tsmiShift_Delete.Text = "tsmiShift_Delete"
        '
        'cmsTAHolidays
        '
        Me.cmsTAHolidays.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsTAHolidays.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHolidayTA_Add})
        Me.cmsTAHolidays.Name = "cmsTAHolidays"
        Me.cmsTAHolidays.Size = New System.Drawing.Size(179, 26)
        '
        'tsmiHolidayTA_Add
        '
        Me.tsmiHolidayTA_Add.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiHolidayTA_Add.Name = "tsmiHolidayTA_Add"
        Me.tsmiHolidayTA_Add.Size = New System.Drawing.Size(178, 22)
        Me.tsmiHolidayTA_Add.Text = "tsmiHolidayTA_Add"
        '
        'cmsTAHolidaysItem
        '
        Me.cmsTAHolidaysItem.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsTAHolidaysItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTAHolidaysItemProperties, Me.tsmiTAHolidaysItemDelete})
        Me.cmsTAHolidaysItem.Name = "cmsTAHolidaysItem"
        Me.cmsTAHolidaysItem.Size = New System.Drawing.Size(234, 48)
        '
        'tsmiTAHolidaysItemProperties
        '
        Me.tsmiTAHolidaysItemProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiTAHolidaysItemProperties.Name = "tsmiTAHolidaysItemProperties"
        Me.tsmiTAHolidaysItemProperties.Size = New System.Drawing.Size(233, 22)
        Me.tsmiTAHolidaysItemProperties.Text = "tsmiTAHolidaysItemProperties"
        '
        'tsmiTAHolidaysItemDelete
        '
        Me.tsmiTAHolidaysItemDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiTAHolidaysItemDelete.Name = "tsmiTAHolidaysItemDelete"
        Me.tsmiTAHolidaysItemDelete.Size = New System.Drawing.Size(233, 22)
        Me.tsmiTAHolidaysItemDelete.Text = "tsmiTAHolidaysItemDelete"
        '
        'cmsMaps
        '
        Me.cmsMaps.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsMaps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddMap})
        Me.cmsMaps.Name = "cmsMaps"
        Me.cmsMaps.Size = New System.Drawing.Size(144, 26)
        '
        'tsmiAddMap
        '
        Me.tsmiAddMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAddMap.Name = "tsmiAddMap"
        Me.tsmiAddMap.Size = New System.Drawing.Size(143, 22)
        Me.tsmiAddMap.Text = "tsmiAddMap"
        '
        'cmsMap
        '
        Me.cmsMap.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiShowMap, Me.tsmiMapProperties, Me.tsmiDeleteMap})
        Me.cmsMap.Name = "cmsMap"
        Me.cmsMap.Size = New System.Drawing.Size(175, 70)
        '
        'tsmiShowMap
        '
        Me.tsmiShowMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiShowMap.Name = "tsmiShowMap"
        Me.tsmiShowMap.Size = New System.Drawing.Size(174, 22)
        Me.tsmiShowMap.Text = "tsmiShowMap"
        '
        'tsmiMapProperties
        '
        Me.tsmiMapProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiMapProperties.Name = "tsmiMapProperties"
        Me.tsmiMapProperties.Size = New System.Drawing.Size(174, 22)
        Me.tsmiMapProperties.Text = "tsmiMapProperties"
        '
        'tsmiDeleteMap
        '
        Me.tsmiDeleteMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDeleteMap.Name = "tsmiDeleteMap"
        Me.tsmiDeleteMap.Size = New System.Drawing.Size(174, 22)
        Me.tsmiDeleteMap.Text = "tsmiDeleteMap"
        '
        'cmsGAPBs
        '
        Me.cmsGAPBs.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsGAPBs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddGAPB})
        Me.cmsGAPBs.Name = "cmsGAPBs"
        Me.cmsGAPBs.Size = New System.Drawing.Size(150, 26)
        '
        'tsmiAddGAPB
        '
        Me.tsmiAddGAPB.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAddGAPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAddGAPB.Name = "tsmiAddGAPB"
        Me.tsmiAddGAPB.Size = New System.Drawing.Size(149, 22)
        Me.tsmiAddGAPB.Text = "tsmiAddGAPB"
        '
        'cmsGAPB
        '
        Me.cmsGAPB.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsGAPB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGAPBProperties, Me.tsmiGAPBDelete, Me.tsmiEnableGAPB, Me.tsmiDisableGAPB, Me.tsmiResetGAPB})
        Me.cmsGAPB.Name = "cmsGAPB"
        Me.cmsGAPB.Size = New System.Drawing.Size(181, 114)
        '
        'tsmiGAPBProperties
        '
        Me.tsmiGAPBProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiGAPBProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiGAPBProperties.Name = "tsmiGAPBProperties"
        Me.tsmiGAPBProperties.Size = New System.Drawing.Size(180, 22)
        Me.tsmiGAPBProperties.Text = "tsmiGAPBProperties"
        '
        'tsmiGAPBDelete
        '
        Me.tsmiGAPBDelete.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiGAPBDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiGAPBDelete.Name = "tsmiGAPBDelete"
        Me.tsmiGAPBDelete.Size = New System.Drawing.Size(180, 22)
        Me.tsmiGAPBDelete.Text = "tsmiGAPBDelete"
        '
        'tsmiEnableGAPB
        '
        Me.tsmiEnableGAPB.Name = "tsmiEnableGAPB"
        Me.tsmiEnableGAPB.Size = New System.Drawing.Size(180, 22)
        Me.tsmiEnableGAPB.Text = "tsmiEnableGAPB"
        '
        'tsmiDisableGAPB
        '
        Me.tsmiDisableGAPB.Name = "tsmiDisableGAPB"
        Me.tsmiDisableGAPB.Size = New System.Drawing.Size(180, 22)
        Me.tsmiDisableGAPB.Text = "tsmiDisableGAPB"
        '
        'tsmiResetGAPB
        '
        Me.tsmiResetGAPB.Name = "tsmiResetGAPB"
        Me.tsmiResetGAPB.Size = New System.Drawing.Size(180, 22)
        Me.tsmiResetGAPB.Text = "tsmiResetGAPB"
        '
        'tscMain
        '
        Me.tscMain.BottomToolStripPanel.BackColor = System.Drawing.Color.White
        Me.tscMain.BottomToolStripPanel.Controls.Add(Me.tsBottom)
        Me.tscMain.ContentPanel.Controls.Add(Me.scMain)
        Me.tscMain.ContentPanel.Size = New System.Drawing.Size(970, 611)
        Me.tscMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tscMain.LeftToolStripPanel.BackColor = System.Drawing.Color.White
        Me.tscMain.LeftToolStripPanel.Controls.Add(Me.tsLeft)
        Me.tscMain.Location = New System.Drawing.Point(3, 27)
        Me.tscMain.Name = "tscMain"
        Me.tscMain.RightToolStripPanel.BackColor = System.Drawing.Color.White
        Me.tscMain.RightToolStripPanel.Controls.Add(Me.tsRight)
        Me.tscMain.Size = New System.Drawing.Size(1002, 706)
        Me.tscMain.TabIndex = 25
        Me.tscMain.Text = "ToolStripContainer1"
        Me.tscMain.TopToolStripPanel.BackColor = System.Drawing.Color.White
        Me.tscMain.TopToolStripPanel.Controls.Add(Me.tsTop)
        Me.tscMain.TopToolStripPanel.Controls.Add(Me.tsReports)
        '
        'tsBottom
        '
        Me.tsBottom.AllowDrop = True
        Me.tsBottom.BackColor = System.Drawing.Color.White
        Me.tsBottom.Dock = System.Windows.Forms.DockStyle.None
        Me.tsBottom.Enabled = False
        Me.tsBottom.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsBottom.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tsBottom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsLabelBottom})
        Me.tsBottom.Location = New System.Drawing.Point(0, 0)
        Me.tsBottom.Name = "tsBottom"
        Me.tsBottom.ShowItemToolTips = False
        Me.tsBottom.Size = New System.Drawing.Size(1002, 25)
        Me.tsBottom.Stretch = True
        Me.tsBottom.TabIndex = 0
        '
        'tsLabelBottom
        '
        Me.tsLabelBottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsLabelBottom.Enabled = False
        Me.tsLabelBottom.Name = "tsLabelBottom"
        Me.tsLabelBottom.Size = New System.Drawing.Size(84, 22)
        Me.tsLabelBottom.Text = "tsLabelBottom"
        Me.tsLabelBottom.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.tsLabelBottom.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'tsLeft
        '
        Me.tsLeft.AllowDrop = True
        Me.tsLeft.BackColor = System.Drawing.Color.White
        Me.tsLeft.Dock = System.Windows.Forms.DockStyle.None
        Me.tsLeft.Enabled = False
        Me.tsLeft.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsLeft.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tsLeft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsLabelLeft})
        Me.tsLeft.Location = New System.Drawing.Point(0, 0)
        Me.tsLeft.Name = "tsLeft"
        Me.tsLeft.ShowItemToolTips = False
        Me.tsLeft.Size = New System.Drawing.Size(16, 611)
        Me.tsLeft.Stretch = True
        Me.tsLeft.TabIndex = 0
        '
        'tsLabelLeft
        '
        Me.tsLabelLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsLabelLeft.Enabled = False
        Me.tsLabelLeft.Name = "tsLabelLeft"
        Me.tsLabelLeft.Size = New System.Drawing.Size(14, 64)
        Me.tsLabelLeft.Text = "tsLabelLeft"
        Me.tsLabelLeft.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.tsLabelLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'tsRight
        '
        Me.tsRight.AllowDrop = True
        Me.tsRight.BackColor = System.Drawing.Color.White
        Me.tsRight.Dock = System.Windows.Forms.DockStyle.None
        Me.tsRight.Enabled = False
        Me.tsRight.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsRight.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tsRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslabelRight})
        Me.tsRight.Location = New System.Drawing.Point(0, 0)
        Me.tsRight.Name = "tsRight"
        Me.tsRight.ShowItemToolTips = False
        Me.tsRight.Size = New System.Drawing.Size(16, 611)
        Me.tsRight.Stretch = True
        Me.tsRight.TabIndex = 0
        '
        'tslabelRight
        '
        Me.tslabelRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslabelRight.Enabled = False
        Me.tslabelRight.Name = "tslabelRight"
        Me.tslabelRight.Size = New System.Drawing.Size(14, 69)
        Me.tslabelRight.Text = "tslabelRight"
        Me.tslabelRight.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'tsTop
        '
        Me.tsTop.AllowMerge = False
        Me.tsTop.BackColor = System.Drawing.Color.Transparent
        Me.tsTop.Dock = System.Windows.Forms.DockStyle.None
        Me.tsTop.Enabled = False
        Me.tsTop.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsTop.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tsTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnUsers, Me.tsbtnFindUser, Me.tsbtnAccessReport, Me.tsbtnFireReport, Me.tsbtnTAReport, Me.tsbtnPanelAll, Me.tsbtnPanelEventDetais, Me.tsbtnPanelEvents, Me.tsbtnPanelUsers, Me.tsbtnPanelHardware})
        Me.tsTop.Location = New System.Drawing.Point(0, 0)
        Me.tsTop.Name = "tsTop"
        Me.tsTop.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.tsTop.ShowItemToolTips = False
        Me.tsTop.Size = New System.Drawing.Size(1002, 70)
        Me.tsTop.Stretch = True
        Me.tsTop.TabIndex = 0
        Me.tsTop.Text = "ToolStrip1"
        '
        'tsbtnUsers
        '
        Me.tsbtnUsers.Enabled = False
        Me.tsbtnUsers.Image = CType(resources.GetObject("tsbtnUsers.Image"), System.Drawing.Image)
        Me.tsbtnUsers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnUsers.Name = "tsbtnUsers"
        Me.tsbtnUsers.Size = New System.Drawing.Size(66, 67)
        Me.tsbtnUsers.Text = "tsbtnUsers"
        Me.tsbtnUsers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnFindUser
        '
        Me.tsbtnFindUser.Enabled = False
        Me.tsbtnFindUser.Image = CType(resources.GetObject("tsbtnFindUser.Image"), System.Drawing.Image)
        Me.tsbtnFindUser.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFindUser.Name = "tsbtnFindUser"
        Me.tsbtnFindUser.Size = New System.Drawing.Size(84, 67)
        Me.tsbtnFindUser.Text = "tsbtnFindUser"
        Me.tsbtnFindUser.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnAccessReport
        '
        Me.tsbtnAccessReport.Enabled = False
        Me.tsbtnAccessReport.Image = CType(resources.GetObject("tsbtnAccessReport.Image"), System.Drawing.Image)
        Me.tsbtnAccessReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAccessReport.Name = "tsbtnAccessReport"
        Me.tsbtnAccessReport.Size = New System.Drawing.Size(109, 67)
        Me.tsbtnAccessReport.Text = "tsbtnAccessReport"
        Me.tsbtnAccessReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnFireReport
        '
        Me.tsbtnFireReport.Enabled = False
        Me.tsbtnFireReport.Image = CType(resources.GetObject("tsbtnFireReport.Image"), System.Drawing.Image)
        Me.tsbtnFireReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFireReport.Name = "tsbtnFireReport"
        Me.tsbtnFireReport.Size = New System.Drawing.Size(92, 67)
        Me.tsbtnFireReport.Text = "tsbtnFireReport"
        Me.tsbtnFireReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnTAReport
        '
        Me.tsbtnTAReport.Enabled = False
        Me.tsbtnTAReport.Image = CType(resources.GetObject("tsbtnTAReport.Image"), System.Drawing.Image)
        Me.tsbtnTAReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnTAReport.Name = "tsbtnTAReport"
        Me.tsbtnTAReport.Size = New System.Drawing.Size(86, 67)
        Me.tsbtnTAReport.Text = "tsbtnTAReport"
        Me.tsbtnTAReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnPanelAll
        '
        Me.tsbtnPanelAll.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnPanelAll.Image = CType(resources.GetObject("tsbtnPanelAll.Image"), System.Drawing.Image)
        Me.tsbtnPanelAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPanelAll.Name = "tsbtnPanelAll"
        Me.tsbtnPanelAll.Size = New System.Drawing.Size(81, 67)
        Me.tsbtnPanelAll.Text = "tsbtnPanelAll"
        Me.tsbtnPanelAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnPanelEventDetais
        '
        Me.tsbtnPanelEventDetais.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnPanelEventDetais.Image = CType(resources.GetObject("tsbtnPanelEventDetais.Image"), System.Drawing.Image)
        Me.tsbtnPanelEventDetais.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPanelEventDetais.Name = "tsbtnPanelEventDetais"
        Me.tsbtnPanelEventDetais.Size = New System.Drawing.Size(128, 67)
        Me.tsbtnPanelEventDetais.Text = "tsbtnPanelEventDetais"
        Me.tsbtnPanelEventDetais.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnPanelEvents
        '
        Me.tsbtnPanelEvents.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnPanelEvents.Image = CType(resources.GetObject("tsbtnPanelEvents.Image"), System.Drawing.Image)
        Me.tsbtnPanelEvents.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPanelEvents.Name = "tsbtnPanelEvents"
        Me.tsbtnPanelEvents.Size = New System.Drawing.Size(101, 67)
        Me.tsbtnPanelEvents.Text = "tsbtnPanelEvents"
        Me.tsbtnPanelEvents.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnPanelUsers
        '
        Me.tsbtnPanelUsers.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnPanelUsers.Image = CType(resources.GetObject("tsbtnPanelUsers.Image"), System.Drawing.Image)
        Me.tsbtnPanelUsers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPanelUsers.Name = "tsbtnPanelUsers"
        Me.tsbtnPanelUsers.Size = New System.Drawing.Size(95, 67)
        Me.tsbtnPanelUsers.Text = "tsbtnPanelUsers"
        Me.tsbtnPanelUsers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbtnPanelHardware
        '
        Me.tsbtnPanelHardware.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnPanelHardware.Image = CType(resources.GetObject("tsbtnPanelHardware.Image"), System.Drawing.Image)
        Me.tsbtnPanelHardware.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPanelHardware.Name = "tsbtnPanelHardware"
        Me.tsbtnPanelHardware.Size = New System.Drawing.Size(118, 67)
        Me.tsbtnPanelHardware.Text = "tsbtnPanelHardware"
        Me.tsbtnPanelHardware.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsReports
        '
        Me.tsReports.AllowMerge = False
        Me.tsReports.BackColor = System.Drawing.Color.Transparent
        Me.tsReports.Dock = System.Windows.Forms.DockStyle.None
        Me.tsReports.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tsReports.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsReports.Location = New System.Drawing.Point(3, 0)
        Me.tsReports.Margin = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.tsReports.Name = "tsReports"
        Me.tsReports.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.tsReports.Size = New System.Drawing.Size(10, 0)
        Me.tsReports.TabIndex = 1
        '
        'tlpMain
        '
        Me.tlpMain.BackColor = System.Drawing.Color.White
        Me.tlpMain.ColumnCount = 1
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.Controls.Add(Me.mnuMain, 0, 0)
        Me.tlpMain.Controls.Add(Me.tscMain, 0, 1)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.Size = New System.Drawing.Size(1008, 736)
        Me.tlpMain.TabIndex = 26
        '
        'cmsPortalsFromToolstrip
        '
        Me.cmsPortalsFromToolstrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsPortalsFromToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPortalStartPoolToolstrip, Me.tsmiPortalStopPoolToolstrip})
        Me.cmsPortalsFromToolstrip.Name = "cmsPortalsFromToolstrip"
        Me.cmsPortalsFromToolstrip.Size = New System.Drawing.Size(222, 48)
        '
        'tsmiPortalStartPoolToolstrip
        '
        Me.tsmiPortalStartPoolToolstrip.Name = "tsmiPortalStartPoolToolstrip"
        Me.tsmiPortalStartPoolToolstrip.Size = New System.Drawing.Size(221, 22)
        Me.tsmiPortalStartPoolToolstrip.Text = "tsmiPortalStartPoolToolstrip"
        '
        'tsmiPortalStopPoolToolstrip
        '
        Me.tsmiPortalStopPoolToolstrip.Name = "tsmiPortalStopPoolToolstrip"
        Me.tsmiPortalStopPoolToolstrip.Size = New System.Drawing.Size(221, 22)
        Me.tsmiPortalStopPoolToolstrip.Text = "tsmiPortalStopPoolToolstrip"
        '
        'cmsControllerFromToolstrip
        '
        Me.cmsControllerFromToolstrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsControllerFromToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiControlerResetAPBFromToolbar, Me.tsmiSetCounterFromToolbar, Me.tsmiGetCounterFromToolbar})
        Me.cmsControllerFromToolstrip.Name = "cmsControllerFromToolstrip"
        Me.cmsControllerFromToolstrip.Size = New System.Drawing.Size(265, 70)
        '
        'tsmiControlerResetAPBFromToolbar
        '
        Me.tsmiControlerResetAPBFromToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiControlerResetAPBFromToolbar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiControlerResetAPBFromToolbar.Name = "tsmiControlerResetAPBFromToolbar"
        Me.tsmiControlerResetAPBFromToolbar.Size = New System.Drawing.Size(264, 22)
        Me.tsmiControlerResetAPBFromToolbar.Text = "tsmiControlerResetAPBFromToolbar"
        '
        'tsmiSetCounterFromToolbar
        '
        Me.tsmiSetCounterFromToolbar.Name = "tsmiSetCounterFromToolbar"
        Me.tsmiSetCounterFromToolbar.Size = New System.Drawing.Size(264, 22)
        Me.tsmiSetCounterFromToolbar.Text = "tsmiSetCounterFromToolbar"
        '
        'tsmiGetCounterFromToolbar
        '
        Me.tsmiGetCounterFromToolbar.Name = "tsmiGetCounterFromToolbar"
        Me.tsmiGetCounterFromToolbar.Size = New System.Drawing.Size(264, 22)
        Me.tsmiGetCounterFromToolbar.Text = "tsmiGetCounterFromToolbar"
        '
        'cmsDoorFromToolstrip
        '
        Me.cmsDoorFromToolstrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsDoorFromToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDoorOpenFromToolstrip, Me.tsmiDoorLockFromToolstrip, Me.tsmiDoorUnlockFromToolstrip})
        Me.cmsDoorFromToolstrip.Name = "cmsDoorFromToolstrip"
        Me.cmsDoorFromToolstrip.Size = New System.Drawing.Size(234, 70)
        '
        'tsmiDoorOpenFromToolstrip
        '
        Me.tsmiDoorOpenFromToolstrip.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorOpenFromToolstrip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDoorOpenFromToolstrip.Name = "tsmiDoorOpenFromToolstrip"
        Me.tsmiDoorOpenFromToolstrip.Size = New System.Drawing.Size(233, 22)
        Me.tsmiDoorOpenFromToolstrip.Text = "tsmiDoorOpenFromToolstrip"
        '
        'tsmiDoorLockFromToolstrip
        '
        Me.tsmiDoorLockFromToolstrip.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorLockFromToolstrip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDoorLockFromToolstrip.Name = "tsmiDoorLockFromToolstrip"
        Me.tsmiDoorLockFromToolstrip.Size = New System.Drawing.Size(233, 22)
        Me.tsmiDoorLockFromToolstrip.Text = "tsmiDoorLockFromToolstrip"
        '
        'tsmiDoorUnlockFromToolstrip
        '
        Me.tsmiDoorUnlockFromToolstrip.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiDoorUnlockFromToolstrip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiDoorUnlockFromToolstrip.Name = "tsmiDoorUnlockFromToolstrip"
        Me.tsmiDoorUnlockFromToolstrip.Size = New System.Drawing.Size(233, 22)
        Me.tsmiDoorUnlockFromToolstrip.Text = "tsmiDoorUnlockFromToolstrip"
        '
        'cmsOutputFromToolbar
        '
        Me.cmsOutputFromToolbar.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsOutputFromToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOutputEnableFromToolbar, Me.tsmiOutputDisableFromToolbar, Me.tsmiOutputActivateFromToolbar, Me.tsmiOutputONFromToolbar, Me.tsmiOutputOFFFromToolbar})
        Me.cmsOutputFromToolbar.Name = "cmsOutputFromToolbar"
        Me.cmsOutputFromToolbar.Size = New System.Drawing.Size(246, 114)
        '
        'tsmiOutputEnableFromToolbar
        '
        Me.tsmiOutputEnableFromToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiOutputEnableFromToolbar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiOutputEnableFromToolbar.Name = "tsmiOutputEnableFromToolbar"
        Me.tsmiOutputEnableFromToolbar.Size = New System.Drawing.Size(245, 22)
        Me.tsmiOutputEnableFromToolbar.Text = "tsmiOutputEnableFromToolbar"
        '
        'tsmiOutputDisableFromToolbar
        '
        Me.tsmiOutputDisableFromToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiOutputDisableFromToolbar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiOutputDisableFromToolbar.Name = "tsmiOutputDisableFromToolbar"
        Me.tsmiOutputDisableFromToolbar.Size = New System.Drawing.Size(245, 22)
        Me.tsmiOutputDisableFromToolbar.Text = "tsmiOutputDisableFromToolbar"
        '
        'tsmiOutputActivateFromToolbar
        '
        Me.tsmiOutputActivateFromToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiOutputActivateFromToolbar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiOutputActivateFromToolbar.Name = "tsmiOutputActivateFromToolbar"
        Me.tsmiOutputActivateFromToolbar.Size = New System.Drawing.Size(245, 22)
        Me.tsmiOutputActivateFromToolbar.Text = "tsmiOutputActivateFromToolbar"
        '
        'tsmiOutputONFromToolbar
        '
        Me.tsmiOutputONFromToolbar.Name = "tsmiOutputONFromToolbar"
        Me.tsmiOutputONFromToolbar.Size = New System.Drawing.Size(245, 22)
        Me.tsmiOutputONFromToolbar.Text = "tsmiOutputONFromToolbar"
        '
        'tsmiOutputOFFFromToolbar
        '
        Me.tsmiOutputOFFFromToolbar.Name = "tsmiOutputOFFFromToolbar"
        Me.tsmiOutputOFFFromToolbar.Size = New System.Drawing.Size(245, 22)
        Me.tsmiOutputOFFFromToolbar.Text = "tsmiOutputOFFFromToolbar"
        '
        'cmsSiteFromToolbar
        '
        Me.cmsSiteFromToolbar.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsSiteFromToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSiteRiseFireFromToolbar, Me.tsmiSiteResetFireFromToolbar, Me.tsmiSiteMusterReportFromToolbar})
        Me.cmsSiteFromToolbar.Name = "cmsSiteFromToolbar"
        Me.cmsSiteFromToolbar.Size = New System.Drawing.Size(256, 70)
        '
        'tsmiSiteRiseFireFromToolbar
        '
        Me.tsmiSiteRiseFireFromToolbar.Name = "tsmiSiteRiseFireFromToolbar"
        Me.tsmiSiteRiseFireFromToolbar.Size = New System.Drawing.Size(255, 22)
        Me.tsmiSiteRiseFireFromToolbar.Text = "tsmiSiteRiseFireFromToolbar"
        '
        'tsmiSiteResetFireFromToolbar
        '
        Me.tsmiSiteResetFireFromToolbar.Name = "tsmiSiteResetFireFromToolbar"
        Me.tsmiSiteResetFireFromToolbar.Size = New System.Drawing.Size(255, 22)
        Me.tsmiSiteResetFireFromToolbar.Text = "tsmiSiteResetFireFromToolbar"
        '
        'tsmiSiteMusterReportFromToolbar
        '
        Me.tsmiSiteMusterReportFromToolbar.Name = "tsmiSiteMusterReportFromToolbar"
        Me.tsmiSiteMusterReportFromToolbar.Size = New System.Drawing.Size(255, 22)
        Me.tsmiSiteMusterReportFromToolbar.Text = "tsmiSiteMusterReportFromToolbar"
        '
        'cmsGAPBFromToolstrip
        '
        Me.cmsGAPBFromToolstrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsGAPBFromToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGAPBEnableFromToolstrip, Me.tsmiGAPBDisableFromToolstrip, Me.tsmiGAPBResetFromToolstrip})
        Me.cmsGAPBFromToolstrip.Name = "cmsGAPBFromToolstrip"
        Me.cmsGAPBFromToolstrip.Size = New System.Drawing.Size(239, 70)
        '
        'tsmiGAPBEnableFromToolstrip
        '
        Me.tsmiGAPBEnableFromToolstrip.Name = "tsmiGAPBEnableFromToolstrip"
        Me.tsmiGAPBEnableFromToolstrip.Size = New System.Drawing.Size(238, 22)
        Me.tsmiGAPBEnableFromToolstrip.Text = "tsmiGAPBEnableFromToolstrip"
        '
        'tsmiGAPBDisableFromToolstrip
        '
        Me.tsmiGAPBDisableFromToolstrip.Name = "tsmiGAPBDisableFromToolstrip"
        Me.tsmiGAPBDisableFromToolstrip.Size = New System.Drawing.Size(238, 22)
        Me.tsmiGAPBDisableFromToolstrip.Text = "tsmiGAPBDisableFromToolstrip"
        '
        'tsmiGAPBResetFromToolstrip
        '
        Me.tsmiGAPBResetFromToolstrip.Name = "tsmiGAPBResetFromToolstrip"
        Me.tsmiGAPBResetFromToolstrip.Size = New System.Drawing.Size(238, 22)
        Me.tsmiGAPBResetFromToolstrip.Text = "tsmiGAPBResetFromToolstrip"
        '
        'cmsMapFromToolstrip
        '
        Me.cmsMapFromToolstrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsMapFromToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMapShowFromToolstrip})
        Me.cmsMapFromToolstrip.Name = "cmsMapFromToolstrip"
        Me.cmsMapFromToolstrip.Size = New System.Drawing.Size(224, 26)
        '
        'tsmiMapShowFromToolstrip
        '
        Me.tsmiMapShowFromToolstrip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiMapShowFromToolstrip.Name = "tsmiMapShowFromToolstrip"
        Me.tsmiMapShowFromToolstrip.Size = New System.Drawing.Size(223, 22)
        Me.tsmiMapShowFromToolstrip.Text = "tsmiMapShowFromToolstrip"
        '
        'cmsDeleteButton
        '
        Me.cmsDeleteButton.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsDeleteButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDeleteToolstripButton})
        Me.cmsDeleteButton.Name = "cmsDeleteButton"
        Me.cmsDeleteButton.Size = New System.Drawing.Size(212, 26)
        '
        'tsmiDeleteToolstripButton
        '
        Me.tsmiDeleteToolstripButton.Name = "tsmiDeleteToolstripButton"
        Me.tsmiDeleteToolstripButton.Size = New System.Drawing.Size(211, 22)
        Me.tsmiDeleteToolstripButton.Text = "tsmiDeleteToolstripButton"
        '
        'cmsVideoSystems
        '
        Me.cmsVideoSystems.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsVideoSystems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddVideoSystem})
        Me.cmsVideoSystems.Name = "cmsVideoSystems"
        Me.cmsVideoSystems.Size = New System.Drawing.Size(188, 26)
        '
        'tsmiAddVideoSystem
        '
        Me.tsmiAddVideoSystem.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiAddVideoSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiAddVideoSystem.Name = "tsmiAddVideoSystem"
        Me.tsmiAddVideoSystem.Size = New System.Drawing.Size(187, 22)
        Me.tsmiAddVideoSystem.Text = "tsmiAddVideoSystem"
        '
        'cmsVideoSystem
        '
        Me.cmsVideoSystem.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsVideoSystem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiVideoSystemProperties, Me.tsmiVideoSystemDelete, Me.tsmiVideoSystemAddCamera})
        Me.cmsVideoSystem.Name = "cmsVideoSystem"
        Me.cmsVideoSystem.Size = New System.Drawing.Size(229, 70)
        '
        'tsmiVideoSystemProperties
        '
        Me.tsmiVideoSystemProperties.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiVideoSystemProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiVideoSystemProperties.Name = "tsmiVideoSystemProperties"
        Me.tsmiVideoSystemProperties.Size = New System.Drawing.Size(228, 22)
        Me.tsmiVideoSystemProperties.Text = "tsmiVideoSystemProperties"
        '
        'tsmiVideoSystemDelete
        '
        Me.tsmiVideoSystemDelete.Name = "tsmiVideoSystemDelete"
        Me.tsmiVideoSystemDelete.Size = New System.Drawing.Size(228, 22)
        Me.tsmiVideoSystemDelete.Text = "tsmiVideoSystemDelete"
        '
        'tsmiVideoSystemAddCamera
        '
        Me.tsmiVideoSystemAddCamera.BackColor = System.Drawing.SystemColors.Control
        Me.tsmiVideoSystemAddCamera.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiVideoSystemAddCamera.Name = "tsmiVideoSystemAddCamera"
        Me.tsmiVideoSystemAddCamera.Size = New System.Drawing.Size(228, 22)
        Me.tsmiVideoSystemAddCamera.Text = "tsmiVideoSystemAddCamera"
        '
        'cmsCamera
        '
        Me.cmsCamera.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsCamera.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCameraRemoveCamera})
        Me.cmsCamera.Name = "cmsCamera"
        Me.cmsCamera.Size = New System.Drawing.Size(223, 26)
        '
        'tsmiCameraRemoveCamera
        '
        Me.tsmiCameraRemoveCamera.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsmiCameraRemoveCamera.Name = "tsmiCameraRemoveCamera"
        Me.tsmiCameraRemoveCamera.Size = New System.Drawing.Size(222, 22)
        Me.tsmiCameraRemoveCamera.Text = "tsmiCameraRemoveCamera"
        '
        'cmsCameraFromToolstrip
        '
        Me.cmsCameraFromToolstrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsCameraFromToolstrip.Name = "cmsCameraFromToolstrip"
        Me.cmsCameraFromToolstrip.Size = New System.Drawing.Size(61, 4)
        '
        'cmsReaderFromToolstrip
        '
        Me.cmsReaderFromToolstrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsReaderFromToolstrip.Name = "cmsReaderFromToolstrip"
        Me.cmsReaderFromToolstrip.Size = New System.Drawing.Size(61, 4)
        '
        'tsmiAlbanian
        '
        Me.tsmiAlbanian.Name = "tsmiAlbanian"
        Me.tsmiAlbanian.Size = New System.Drawing.Size(180, 22)
        Me.tsmiAlbanian.Tag = "11"
        Me.tsmiAlbanian.Text = "Shqip"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1008, 761)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.ssStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "   "
        Me.scLeft.Panel1.ResumeLayout(False)
        Me.scLeft.Panel2.ResumeLayout(False)
        CType(Me.scLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scLeft.ResumeLayout(False)
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scMain.ResumeLayout(False)
        Me.scRightPanel.Panel1.ResumeLayout(False)
        Me.scRightPanel.Panel2.ResumeLayout(False)
        CType(Me.scRightPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scRightPanel.ResumeLayout(False)
        Me.scEvents.Panel1.ResumeLayout(False)
        Me.scEvents.Panel2.ResumeLayout(False)
        Me.scEvents.Panel2.PerformLayout()
        CType(Me.scEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scEvents.ResumeLayout(False)
        CType(Me.sfdgvEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpUserEvent.ResumeLayout(False)
        Me.tlpUserEvent.PerformLayout()
        CType(Me.picFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpEventNavigation.ResumeLayout(False)
        Me.tlpEventNavigation.PerformLayout()
        CType(Me.dgvScenariosEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsReaderItem.ResumeLayout(False)
        Me.cmsPortals.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.cmsPortal.ResumeLayout(False)
        Me.cmsController.ResumeLayout(False)
        Me.ssStatus.ResumeLayout(False)
        Me.ssStatus.PerformLayout()
        Me.cmsDoorItem.ResumeLayout(False)
        Me.cmsFreeInputItem.ResumeLayout(False)
        Me.cmsFreeOutput.ResumeLayout(False)
        Me.cmsOperators.ResumeLayout(False)
        Me.cmsOperator.ResumeLayout(False)
        Me.cmsArea.ResumeLayout(False)
        Me.cmsSite.ResumeLayout(False)
        Me.cmsSites.ResumeLayout(False)
        Me.cmsAccessLevels.ResumeLayout(False)
        Me.cmsAccessLevel.ResumeLayout(False)
        Me.cmsDepartments.ResumeLayout(False)
        Me.cmsDepartment.ResumeLayout(False)
        Me.cmsWorkGroups.ResumeLayout(False)
        Me.cmsWorkgroup.ResumeLayout(False)
        Me.cmsShift.ResumeLayout(False)
        Me.cmsTAHolidays.ResumeLayout(False)
        Me.cmsTAHolidaysItem.ResumeLayout(False)
        Me.cmsMaps.ResumeLayout(False)
        Me.cmsMap.ResumeLayout(False)
        Me.cmsGAPBs.ResumeLayout(False)
        Me.cmsGAPB.ResumeLayout(False)
        Me.tscMain.BottomToolStripPanel.ResumeLayout(False)
        Me.tscMain.BottomToolStripPanel.PerformLayout()
        Me.tscMain.ContentPanel.ResumeLayout(False)
        Me.tscMain.LeftToolStripPanel.ResumeLayout(False)
        Me.tscMain.LeftToolStripPanel.PerformLayout()
        Me.tscMain.RightToolStripPanel.ResumeLayout(False)
        Me.tscMain.RightToolStripPanel.PerformLayout()
        Me.tscMain.TopToolStripPanel.ResumeLayout(False)
        Me.tscMain.TopToolStripPanel.PerformLayout()
        Me.tscMain.ResumeLayout(False)
        Me.tscMain.PerformLayout()
        Me.tsBottom.ResumeLayout(False)
        Me.tsBottom.PerformLayout()
        Me.tsLeft.ResumeLayout(False)
        Me.tsLeft.PerformLayout()
        Me.tsRight.ResumeLayout(False)
        Me.tsRight.PerformLayout()
        Me.tsTop.ResumeLayout(False)
        Me.tsTop.PerformLayout()
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.cmsPortalsFromToolstrip.ResumeLayout(False)
        Me.cmsControllerFromToolstrip.ResumeLayout(False)
        Me.cmsDoorFromToolstrip.ResumeLayout(False)
        Me.cmsOutputFromToolbar.ResumeLayout(False)
        Me.cmsSiteFromToolbar.ResumeLayout(False)
        Me.cmsGAPBFromToolstrip.ResumeLayout(False)
        Me.cmsMapFromToolstrip.ResumeLayout(False)
        Me.cmsDeleteButton.ResumeLayout(False)
        Me.cmsVideoSystems.ResumeLayout(False)
        Me.cmsVideoSystem.ResumeLayout(False)
        Me.cmsCamera.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
