Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property frmReader_lblBypassAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblBypassAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblEnableAccessByTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblEnableAccessByTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblEntryMode_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblEntryMode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblEntryModeBasic_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblEntryModeBasic_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblEntryTo_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblEntryTo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblExitFrom_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblExitFrom_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblFAByTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblFAByTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblReader_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblReader_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblUsersRequired_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblUsersRequired_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_lblWebLink_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_lblWebLink_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Start_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReader_Start_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_tabBasic_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_tabBasic_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_tabBiometric_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_tabBiometric_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_tabTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmReader_tabTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_TEnd_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReader_TEnd_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_txtSerial_Mask() As String
            Get
                Return ResourceManager.GetString("frmReader_txtSerial_Mask", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_TZName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReader_TZName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReader_Zone_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReader_Zone_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReadersMemory_btnRead_Text() As String
            Get
                Return ResourceManager.GetString("frmReadersMemory_btnRead_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReadersMemory_Controller_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReadersMemory_Controller_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReadersMemory_Enrolled_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReadersMemory_Enrolled_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReadersMemory_Portal_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReadersMemory_Portal_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReadersMemory_Reader_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReadersMemory_Reader_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReadersMemory_this_Text() As String
            Get
                Return ResourceManager.GetString("frmReadersMemory_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReport_this_Text() As String
            Get
                Return ResourceManager.GetString("frmReport_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_Area_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_Area_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_btnDay_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_btnDay_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_btnDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_btnDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_btnLoad_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_btnLoad_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_btnMonth_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_btnMonth_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_btnShow_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_btnShow_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_btnWeek_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_btnWeek_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_checkAllUsers_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_checkAllUsers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_checkRepeatDaily_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_checkRepeatDaily_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_CheckUnknown_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_CheckUnknown_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_chk_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_chk_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_chkAllDepartment_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_chkAllDepartment_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewCheckBoxColumn1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewCheckBoxColumn1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewCheckBoxColumn2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewCheckBoxColumn2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewCheckBoxColumn3_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewCheckBoxColumn3_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewTextBoxColumn1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewTextBoxColumn1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewTextBoxColumn2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewTextBoxColumn2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewTextBoxColumn3_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewTextBoxColumn3_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewTextBoxColumn5_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewTextBoxColumn5_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewTextBoxColumn6_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewTextBoxColumn6_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_DataGridViewTextBoxColumn7_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_DataGridViewTextBoxColumn7_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_Department_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_Department_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_gbFilter_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_gbFilter_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_gbReports_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_gbReports_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_GroupBox1_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_GroupBox1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_rb0_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_rb0_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_rb1_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_rb1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_rb2_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_rb2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_rb3_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_rb3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_rb4_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_rb4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_Reader_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_Reader_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_Site1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_Site1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_this_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_tsmiClearAll_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_tsmiClearAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_tsmiDgvClearAll_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_tsmiDgvClearAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_tsmiSelectAll_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_tsmiSelectAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReportAccess_Users_Text() As String
            Get
                Return ResourceManager.GetString("frmReportAccess_Users_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSaveReport_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmSaveReport_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSaveReport_this_Text() As String
            Get
                Return ResourceManager.GetString("frmSaveReport_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSaveSystemReport_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmSaveSystemReport_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSaveSystemReport_this_Text() As String
            Get
                Return ResourceManager.GetString("frmSaveSystemReport_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSaveTAReport_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmSaveTAReport_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSaveTAReport_this_Text() As String
            Get
                Return ResourceManager.GetString("frmSaveTAReport_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmScenarios_SelectScenario() As String
            Get
                Return ResourceManager.GetString("frmScenarios_SelectScenario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmScenarios_TriggerEvent() As String
            Get
                Return ResourceManager.GetString("frmScenarios_TriggerEvent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchDevices_btnSaerch_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchDevices_btnSaerch_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchDevices_rbControllers_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchDevices_rbControllers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchDevices_rbReaders_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchDevices_rbReaders_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchDevices_Serial_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchDevices_Serial_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchDevices_this_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchDevices_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchDevices_txtFirmware_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchDevices_txtFirmware_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchDevices_Type_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchDevices_Type_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_AddPortal_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_AddPortal_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_btnSearch_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_btnSearch_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_colLocalIP_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_colLocalIP_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_Delay_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_Delay_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_Ime_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_Ime_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_IP_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_IP_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_Label9_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_Label9_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_SetupPortal_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_SetupPortal_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_this_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_txtPassword_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_txtPassword_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSearchPortals_txtPort_Text() As String
            Get
                Return ResourceManager.GetString("frmSearchPortals_txtPort_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_btnCancel_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_btnCancel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_btnClearCache_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_btnClearCache_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_btnDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_btnDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_btnEdit_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_btnEdit_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_btnNew_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_btnNew_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_chkAutoLogon_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_chkAutoLogon_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_chkLocal_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_chkLocal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_colName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmServers_colName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_gbServerParameters_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_gbServerParameters_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_lblDefaultServer_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_lblDefaultServer_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_lblIP_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_lblIP_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_lblName_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_lblName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_lblOperator_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_lblOperator_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_lblPassword_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_lblPassword_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmServers_lblPort_Text() As String
            Get
                Return ResourceManager.GetString("frmServers_lblPort_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_btnRead_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_btnRead_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_btnSetup_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_btnSetup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label10_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label11_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label12_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label13_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label14_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label15_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label16_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label7_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label8_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_Label9_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_Label9_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_lblPortalName_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_lblPortalName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSetupPortalOnline_this_Text() As String
            Get
                Return ResourceManager.GetString("frmSetupPortalOnline_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_chkWD0_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_chkWD0_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_chkWD1_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_chkWD1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_chkWD2_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_chkWD2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_chkWD3_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_chkWD3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_chkWD4_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_chkWD4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_chkWD5_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_chkWD5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_chkWD6_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_chkWD6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_chkWD7_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_chkWD7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_gbMasterParameters_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_gbMasterParameters_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_gbWeekdays_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_gbWeekdays_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label10_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label11_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label12_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label13_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label14_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label15_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label16_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label17_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label18_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label19_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label7_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label8_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_Label9_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_Label9_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmShift_this_Text() As String
            Get
                Return ResourceManager.GetString("frmShift_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_btnDeleteAllFingers_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_btnDeleteAllFingers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxKey_Lenght_Items() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxKey_Lenght_Items", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxKey_Lenght_Items1() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxKey_Lenght_Items1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxKey_Lenght_Items2() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxKey_Lenght_Items2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxKey_Lenght_Items3() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxKey_Lenght_Items3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxKey_Lenght_Items4() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxKey_Lenght_Items4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxKey_Lenght_Items5() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxKey_Lenght_Items5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxKey_Lenght_Items6() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxKey_Lenght_Items6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxKey_Lenght_Items7() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxKey_Lenght_Items7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_cboxWebAccess_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_cboxWebAccess_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_chbFOC_Mode_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_chbFOC_Mode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_chbShowInReports_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_chbShowInReports_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_chkNetworkDefault_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_chkNetworkDefault_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_gbCardType_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_gbCardType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_gbCommunicationStartup_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_gbCommunicationStartup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_gbCompanyDetails_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_gbCompanyDetails_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_lblFOCInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_lblFOCInfo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_lblInfoCardType_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_lblInfoCardType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_lblPullingCycle_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_lblPullingCycle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_rbAutomatic_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_rbAutomatic_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_rbManual_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_rbManual_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
