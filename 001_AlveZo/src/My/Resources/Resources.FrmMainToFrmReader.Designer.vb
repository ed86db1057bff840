Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Friend Partial Module Resources

        Friend ReadOnly Property frmMain_tsmiSiteDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiSiteDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiSiteProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiSiteProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiSpanish_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiSpanish_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiStartPool_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiStartPool_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiStartPullingPortal_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiStartPullingPortal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiStopPool_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiStopPool_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiStopPullingPortal_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiStopPullingPortal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiStyle_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiStyle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiSystem_Parameters_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiSystem_Parameters_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiTAHolidaysItemDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiTAHolidaysItemDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiTAHolidaysItemProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiTAHolidaysItemProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiTestTasks_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiTestTasks_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiPolski_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiPolski_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiPortal_Firmware_Uppdate_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiPortal_Firmware_Uppdate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiPortugal_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiPortugal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiPrintCards_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiPrintCards_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiReader_Firmware_Update_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiReader_Firmware_Update_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiReader_Online_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiReader_Online_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiReader_Read_Properties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiReader_Read_Properties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiReader_Send_Configuration_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiReader_Send_Configuration_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiReaderItemProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiReaderItemProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiRefreshOnlineStatus_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiRefreshOnlineStatus_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiReloadKeys_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiReloadKeys_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiResetGAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiResetGAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiResetSiteFire_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiResetSiteFire_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiRestartServer_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiRestartServer_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiRiseSiteFire_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiRiseSiteFire_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiScheduled_Tasks_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiScheduled_Tasks_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiSearchControllers_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiSearchControllers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiSearchPortals_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiSearchPortals_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiServerName_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiServerName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiServers_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiServers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiShift_Delete_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiShift_Delete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiShift_Properties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiShift_Properties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiShowMap_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiShowMap_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiSiteAddArea_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiSiteAddArea_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiSiteAddSite_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiSiteAddSite_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiUploadTable_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiUploadTable_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiUploadUsersToReader_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiUploadUsersToReader_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiUSBDongleRegistration_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiUSBDongleRegistration_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiWebReport_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiWebReport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiWiegand_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiWiegand_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiWorkgroup_AddShift_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiWorkgroup_AddShift_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiWorkgroup_Delete_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiWorkgroup_Delete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiWorkgroupProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiWorkgroupProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tssConnectedClients_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tssConnectedClients_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tssPendingUpdates_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tssPendingUpdates_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_User_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_User_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_Brisi_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_Brisi_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_btnAdd_Text() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_btnAdd_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_btnGetEvents_Text() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_btnGetEvents_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_Citac_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_Citac_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_Nastan_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_Nastan_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_RedBr_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_RedBr_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_this_Text() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManualPunch_Vreme_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmManualPunch_Vreme_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMap_tsmiDoorItemLock_Text() As String
            Get
                Return ResourceManager.GetString("frmMap_tsmiDoorItemLock_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMap_tsmiDoorItemOpen_Text() As String
            Get
                Return ResourceManager.GetString("frmMap_tsmiDoorItemOpen_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMap_tsmiDoorItemUnlock_Text() As String
            Get
                Return ResourceManager.GetString("frmMap_tsmiDoorItemUnlock_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMap_tsmiFreeOutputActivate_Text() As String
            Get
                Return ResourceManager.GetString("frmMap_tsmiFreeOutputActivate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMap_tsmiFreeOutputDisable_Text() As String
            Get
                Return ResourceManager.GetString("frmMap_tsmiFreeOutputDisable_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMap_tsmiFreeOutputEnable_Text() As String
            Get
                Return ResourceManager.GetString("frmMap_tsmiFreeOutputEnable_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_btnBrowse_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_btnBrowse_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_btnClear_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_btnClear_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_lblImage_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_lblImage_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_lblInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_lblInfo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_lblInfo2_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_lblInfo2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_lblName_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_lblName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_lblResizeItem_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_lblResizeItem_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMapSetup_tsmiDeleteItemFromMap_Text() As String
            Get
                Return ResourceManager.GetString("frmMapSetup_tsmiDeleteItemFromMap_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReport_btnPrint_Text() As String
            Get
                Return ResourceManager.GetString("frmMusterReport_btnPrint_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReport_colArea_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMusterReport_colArea_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReport_colName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMusterReport_colName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReport_colRemark_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMusterReport_colRemark_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReport_colSecure_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMusterReport_colSecure_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReport_colTime_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMusterReport_colTime_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReport_lblTime_Text() As String
            Get
                Return ResourceManager.GetString("frmMusterReport_lblTime_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReport_this_Text() As String
            Get
                Return ResourceManager.GetString("frmMusterReport_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReportDialog_btnCreate_Text() As String
            Get
                Return ResourceManager.GetString("frmMusterReportDialog_btnCreate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReportDialog_lblMusterTime_Text() As String
            Get
                Return ResourceManager.GetString("frmMusterReportDialog_lblMusterTime_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMusterReportDialog_this_Text() As String
            Get
                Return ResourceManager.GetString("frmMusterReportDialog_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_btnNew_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_btnNew_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_cboxAccesEventDetails_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_cboxAccesEventDetails_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkAttendance_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkAttendance_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkAttendanceReport_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkAttendanceReport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkController_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkController_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkDoor_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkDoor_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkEvent_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkEvent_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkEvents_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkEvents_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkEventsC_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkEventsC_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkFireControl_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkFireControl_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkHardware_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkHardware_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkImage_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkImage_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkKey_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkKey_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkMapManagement_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkMapManagement_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkOnlineControl_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkOnlineControl_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkOperator_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkOperator_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkOperatorC_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkOperatorC_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkPortal_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkPortal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkProgram_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkProgram_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkReader_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkReader_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkReport_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkReport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkUser_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkUser_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkUserC_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkUserC_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_chkWebReport_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_chkWebReport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_gbAuthorisation_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_gbAuthorisation_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_lblEventsWindow_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_lblEventsWindow_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_tabAuthorisation_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_tabAuthorisation_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_tabControl_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_tabControl_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_tabEventsWindow_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_tabEventsWindow_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_tabHide_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_tabHide_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOperator_tabHideMaps_Text() As String
            Get
                Return ResourceManager.GetString("frmOperator_tabHideMaps_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPendingUpdates_btnDeleteAll_Text() As String
            Get
                Return ResourceManager.GetString("frmPendingUpdates_btnDeleteAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPendingUpdates_colCount_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmPendingUpdates_colCount_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPendingUpdates_colName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmPendingUpdates_colName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPendingUpdates_this_Text() As String
            Get
                Return ResourceManager.GetString("frmPendingUpdates_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPortal_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmPortal_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPortal_btnNew_Text() As String
            Get
                Return ResourceManager.GetString("frmPortal_btnNew_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPortal_chkNetwork_Text() As String
            Get
                Return ResourceManager.GetString("frmPortal_chkNetwork_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPortal_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmPortal_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPortal_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmPortal_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPortal_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmPortal_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPortal_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmPortal_Label4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPortal_lblResponseTime_Text() As String
            Get
                Return ResourceManager.GetString("frmPortal_lblResponseTime_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBacklightKeypad_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBacklightKeypad_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items1() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items2() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items3() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items4() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items5() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items6() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items7() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items8() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cbBuzzer_Level_Items9() As String
            Get
                Return ResourceManager.GetString("frmReader_cbBuzzer_Level_Items9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxBacklight_Items() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxBacklight_Items", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxBacklight_Items1() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxBacklight_Items1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxBacklight_Items2() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxBacklight_Items2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxSensitivity_Items() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxSensitivity_Items", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxSensitivity_Items1() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxSensitivity_Items1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxSensitivity_Items2() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxSensitivity_Items2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxSensitivity_Items3() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxSensitivity_Items3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxSensitivity_Items4() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxSensitivity_Items4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxSensitivity_Items5() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxSensitivity_Items5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxSensitivity_Items6() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxSensitivity_Items6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxSensitivity_Items7() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxSensitivity_Items7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxUsersRequired_Items() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxUsersRequired_Items", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxUsersRequired_Items1() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxUsersRequired_Items1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxUsersRequired_Items2() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxUsersRequired_Items2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxUsersRequired_Items3() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxUsersRequired_Items3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxUsersRequired_Items4() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxUsersRequired_Items4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxUsersRequired_Items5() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxUsersRequired_Items5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxUsersRequired_Items6() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxUsersRequired_Items6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_cboxUsersRequired_Items7() As String
            Get
                Return ResourceManager.GetString("frmReader_cboxUsersRequired_Items7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_chkSend_A_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_chkSend_A_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_chkSend_Wrong_Code_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_chkSend_Wrong_Code_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_chkSend_Wrong_Finger_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_chkSend_Wrong_Finger_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_chkSendB_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_chkSendB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_EnableTZ_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReader_EnableTZ_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Label10_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_Label10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Label11_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_Label11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_Label4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Label8_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_Label8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Label9_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_Label9_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblAccesDeniedAllowed_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblAccesDeniedAllowed_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblAccesDeniedAllowed2_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblAccesDeniedAllowed2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblAccesDeniedAllowed3_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblAccesDeniedAllowed3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblAPBResetTime_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblAPBResetTime_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblBacklight_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblBacklight_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
