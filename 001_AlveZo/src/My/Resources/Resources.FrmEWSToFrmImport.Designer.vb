Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property frmEWS_lblMantrap_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_lblMantrap_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_lblPortal_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_lblPortal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_lblSite_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_lblSite_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_lblUserMemory_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_lblUserMemory_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Monday_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Monday_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Saturday_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Saturday_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Sunday_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Sunday_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_tabAdvanced_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_tabAdvanced_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_tabAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_tabAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_tabBasic_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_tabBasic_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_tabHolidays_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_tabHolidays_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_tabTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_tabTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Thursday_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Thursday_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Tuesday_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Tuesday_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_TZName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_TZName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Wednesday_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Wednesday_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Zone_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Zone_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Auxilaries_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_Auxilaries_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbDoor1_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbDoor1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbDoor2_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbDoor2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbDoor3_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbDoor3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbDoor4_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbDoor4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbDoor5_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbDoor5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbDoor6_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbDoor6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbDoor7_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbDoor7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbDoor8_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbDoor8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbFO1_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbFO1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbFO2_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbFO2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbFO3_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbFO3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbFO4_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbFO4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbFO5_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbFO5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbFO6_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbFO6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbFO7_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbFO7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_cbFO8_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_cbFO8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_chkEnabledByTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_chkEnabledByTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_EnableTZ_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFI_EnableTZ_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_groupDoors_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_groupDoors_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_groupFO_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_groupFO_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_Label4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Label8_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_Label8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_lblEnable_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_lblEnable_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Start_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFI_Start_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_tabBasic_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_tabBasic_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_TEnd_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFI_TEnd_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_txtDelay_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_txtDelay_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_txtType_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_txtType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_TZ_Text() As String
            Get
                Return ResourceManager.GetString("frmFI_TZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_TZName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFI_TZName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFI_Zone_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFI_Zone_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFindUser_Area_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFindUser_Area_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFindUser_btnFind_Text() As String
            Get
                Return ResourceManager.GetString("frmFindUser_btnFind_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFindUser_Site1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFindUser_Site1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFindUser_Time_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFindUser_Time_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFindUser_UserName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFindUser_UserName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirePrint_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmFirePrint_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirePrint_btnTest_Text() As String
            Get
                Return ResourceManager.GetString("frmFirePrint_btnTest_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirePrint_checkEnablePrint_Text() As String
            Get
                Return ResourceManager.GetString("frmFirePrint_checkEnablePrint_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirePrint_EnablePrint_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFirePrint_EnablePrint_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirePrint_lblImportant_Text() As String
            Get
                Return ResourceManager.GetString("frmFirePrint_lblImportant_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirePrint_lblLanguage_Text() As String
            Get
                Return ResourceManager.GetString("frmFirePrint_lblLanguage_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirePrint_Printer_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFirePrint_Printer_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirePrint_this_Text() As String
            Get
                Return ResourceManager.GetString("frmFirePrint_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_btnBrowse_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_btnBrowse_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_btnCancel_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_btnCancel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_btnUpload_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_btnUpload_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_lblImportant_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_lblImportant_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_ofFirmware_Filter() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_ofFirmware_Filter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFirmwareUpdate_this_Text() As String
            Get
                Return ResourceManager.GetString("frmFirmwareUpdate_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_Auxilaries_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_Auxilaries_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDoor1_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDoor1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDoor2_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDoor2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDoor3_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDoor3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDoor4_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDoor4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDoor5_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDoor5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDoor6_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDoor6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDoor7_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDoor7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDoor8_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDoor8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDR1_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDR1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDR2_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDR2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDR3_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDR3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDR4_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDR4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDR5_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDR5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDR6_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDR6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDR7_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDR7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_cbDR8_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_cbDR8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_DataGridViewCheckBoxColumn1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFO_DataGridViewCheckBoxColumn1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_DataGridViewTextBoxColumn1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFO_DataGridViewTextBoxColumn1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_DataGridViewTextBoxColumn2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFO_DataGridViewTextBoxColumn2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_DataGridViewTextBoxColumn3_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFO_DataGridViewTextBoxColumn3_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_DataGridViewTextBoxColumn4_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmFO_DataGridViewTextBoxColumn4_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_groupDoorRelays_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_groupDoorRelays_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_groupDoors_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_groupDoors_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_lblEnable_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_lblEnable_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_tabBasic_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_tabBasic_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFO_TZ_Text() As String
            Get
                Return ResourceManager.GetString("frmFO_TZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_cbAutoReset_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_cbAutoReset_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_cbEnableGAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_cbEnableGAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblComTimeout_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblComTimeout_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblComTOSeconds_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblComTOSeconds_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblControlers_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblControlers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblGAPBTimeout_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblGAPBTimeout_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblName_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblReaders_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblReaders_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblRepeatAccessTimeout_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblRepeatAccessTimeout_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblSeconds1_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblSeconds1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblSeconds2_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblSeconds2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_lblWarning_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_lblWarning_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmGAPB_this_Text() As String
            Get
                Return ResourceManager.GetString("frmGAPB_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHardwareReport_btnReaders_Text() As String
            Get
                Return ResourceManager.GetString("frmHardwareReport_btnReaders_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHardwareReport_checkRepeatDaily_Text() As String
            Get
                Return ResourceManager.GetString("frmHardwareReport_checkRepeatDaily_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHardwareReport_Controller_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmHardwareReport_Controller_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHardwareReport_GroupBox1_Text() As String
            Get
                Return ResourceManager.GetString("frmHardwareReport_GroupBox1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHardwareReport_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmHardwareReport_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHardwareReport_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmHardwareReport_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHardwareReport_this_Text() As String
            Get
                Return ResourceManager.GetString("frmHardwareReport_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHolidaysTA_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmHolidaysTA_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHolidaysTA_colChk_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmHolidaysTA_colChk_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHolidaysTA_colWorkgroup_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmHolidaysTA_colWorkgroup_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHolidaysTA_lblDate_Text() As String
            Get
                Return ResourceManager.GetString("frmHolidaysTA_lblDate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHolidaysTA_lblName_Text() As String
            Get
                Return ResourceManager.GetString("frmHolidaysTA_lblName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmHolidaysTA_this_Text() As String
            Get
                Return ResourceManager.GetString("frmHolidaysTA_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIDReports_btnAuthorisations_Text() As String
            Get
                Return ResourceManager.GetString("frmIDReports_btnAuthorisations_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIDReports_btnIDList_Text() As String
            Get
                Return ResourceManager.GetString("frmIDReports_btnIDList_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIDReports_checkAllUsers_Text() As String
            Get
                Return ResourceManager.GetString("frmIDReports_checkAllUsers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIDReports_chkAllDepartment_Text() As String
            Get
                Return ResourceManager.GetString("frmIDReports_chkAllDepartment_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIDReports_Department_Text() As String
            Get
                Return ResourceManager.GetString("frmIDReports_Department_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIDReports_this_Text() As String
            Get
                Return ResourceManager.GetString("frmIDReports_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIDReports_tsmiDgvClearAll_Text() As String
            Get
                Return ResourceManager.GetString("frmIDReports_tsmiDgvClearAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIDReports_Users_Text() As String
            Get
                Return ResourceManager.GetString("frmIDReports_Users_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_btnAccept_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_btnAccept_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_btnCheckData_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_btnCheckData_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_btnImport_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_btnImport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_btnReject_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_btnReject_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_btnReset_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_btnReset_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbAccessLevel_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbAccessLevel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbAutoAssignID_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbAutoAssignID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDepartment_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDepartment_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail1_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail10_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail11_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail12_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail13_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail14_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail15_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail16_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail17_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail2_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail3_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail4_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail5_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail6_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail7_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail8_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbDetail9_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbDetail9_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbFingers_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbFingers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbID_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbID_type_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbID_type_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbID_type1_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbID_type1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbID_type2_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbID_type2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbID_type3_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbID_type3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbKey_Code_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbKey_Code_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbName_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbSiteUserCode_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbSiteUserCode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbStart_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbStart_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbStop_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbStop_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_chbWorkgroup_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_chbWorkgroup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_lblAccessLevel_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_lblAccessLevel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_lblDefaultsDescription_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_lblDefaultsDescription_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_lblDepartment_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_lblDepartment_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_lblID_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_lblID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_lblStartFrom_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_lblStartFrom_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_lblValidFrom_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_lblValidFrom_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_lblValidTo_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_lblValidTo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_lblWorkgroup_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_lblWorkgroup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_tabDefaults_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_tabDefaults_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmImport_tabSelection_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_tabSelection_Text", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
