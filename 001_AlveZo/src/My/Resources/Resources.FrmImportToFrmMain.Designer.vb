Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property frmImport_this_Text() As String
            Get
                Return ResourceManager.GetString("frmImport_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_btnDay_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_btnDay_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_btnMonth_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_btnMonth_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_btnReaders_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_btnReaders_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_btnWeek_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_btnWeek_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_checkRepeatDaily_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_checkRepeatDaily_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_Column1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_Column1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_Column2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_Column2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_Controller_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_Controller_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_DataGridViewCheckBoxColumn1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_DataGridViewCheckBoxColumn1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_DataGridViewCheckBoxColumn2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_DataGridViewCheckBoxColumn2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_DataGridViewTextBoxColumn1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_DataGridViewTextBoxColumn1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_DataGridViewTextBoxColumn2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_DataGridViewTextBoxColumn2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_DataGridViewTextBoxColumn3_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_DataGridViewTextBoxColumn3_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_DataGridViewTextBoxColumn4_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_DataGridViewTextBoxColumn4_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_DataGridViewTextBoxColumn5_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmIOReports_DataGridViewTextBoxColumn5_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_GroupBox1_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_GroupBox1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_tabDoors_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_tabDoors_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_tabFI_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_tabFI_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmIOReports_tabFO_Text() As String
            Get
                Return ResourceManager.GetString("frmIOReports_tabFO_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnCancel_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnCancel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnClear_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnClear_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnLoad_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnLoad_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnNotPaid_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnNotPaid_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnOfficial_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnOfficial_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnSeek_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnSeek_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_btnVacation_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_btnVacation_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_checkSaturday_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_checkSaturday_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_checkSunday_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_checkSunday_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_Department_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmLeaves_Department_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_this_Text() As String
            Get
                Return ResourceManager.GetString("frmLeaves_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_User_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmLeaves_User_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLeaves_Workgroup_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmLeaves_Workgroup_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLoading_lblLoading_Text() As String
            Get
                Return ResourceManager.GetString("frmLoading_lblLoading_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLogin_btnCancel_Text() As String
            Get
                Return ResourceManager.GetString("frmLogin_btnCancel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLogin_OK_Text() As String
            Get
                Return ResourceManager.GetString("frmLogin_OK_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLogin_PasswordLabel_Text() As String
            Get
                Return ResourceManager.GetString("frmLogin_PasswordLabel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLogin_UsernameLabel1_Text() As String
            Get
                Return ResourceManager.GetString("frmLogin_UsernameLabel1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_btnSendTestMessage_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_btnSendTestMessage_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_gbMailSettings_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_gbMailSettings_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_gbMessageSettings_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_gbMessageSettings_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_gbSMTPServers_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_gbSMTPServers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblEMailAddress_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblEMailAddress_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblMailTo_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblMailTo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblSMTPPort_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblSMTPPort_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblSMTPServer_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblSMTPServer_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblSSL_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblSSL_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblUsersPassword_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblUsersPassword_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblV_Email_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblV_Email_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblV_MailTo_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblV_MailTo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblV_Password_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblV_Password_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblV_SMTPPort_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblV_SMTPPort_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_lblV_SMTPServer_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_lblV_SMTPServer_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMailSettings_txtSMTPPort_Text() As String
            Get
                Return ResourceManager.GetString("frmMailSettings_txtSMTPPort_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Controller_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Controller_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Door_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Door_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Event1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Event1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_EventsLeft_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_EventsLeft_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Key_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Key_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_lblClearEventsDetails_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_lblClearEventsDetails_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_lblEventDetails_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_lblEventDetails_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_lblUserEdit_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_lblUserEdit_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_MailSettingsToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_MailSettingsToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuFile_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuFile_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuLayout_EventDetail_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuLayout_EventDetail_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuLayout_Events_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuLayout_Events_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuLayout_Hardware_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuLayout_Hardware_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuLayout_Landlord_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuLayout_Landlord_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuLayoutAll_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuLayoutAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuMain_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuMain_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuSettings_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuSettings_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_mnuView_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_mnuView_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Network_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Network_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Operator_PCName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Operator_PCName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Reader_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Reader_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Slika_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Slika_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tbShadow_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tbShadow_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tbShadowBold_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tbShadowBold_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tbShadowMedium_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tbShadowMedium_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tbShadowNone_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tbShadowNone_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tbShadowSmall_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tbShadowSmall_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_this_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_Time_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmMain_Time_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAboutMELNEZO_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAboutMELNEZO_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAccessLevelAddAL_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAccessLevelAddAL_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAddController_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAddController_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAddEWS_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAddEWS_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAddGAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAddGAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAddMap_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAddMap_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAddPortal_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAddPortal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAddWorkgroup_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAddWorkgroup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiALDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiALDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiALProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiALProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAreaDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAreaDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAreaProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAreaProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiAutomaticFireReportPrinting_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiAutomaticFireReportPrinting_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiBiometry_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiBiometry_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiCalibrate_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiCalibrate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiCardDesign_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiCardDesign_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiCardPrinting_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiCardPrinting_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiCeski_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiCeski_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiChangeOperatorPassword_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiChangeOperatorPassword_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiClear_Events_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiClear_Events_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiClientParameters_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiClientParameters_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiConfigure_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiConfigure_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiConnectToServer_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiConnectToServer_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiContents_ShortcutKeys() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiContents_ShortcutKeys", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiContents_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiContents_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiControlerDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiControlerDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiController_Check_online_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiController_Check_online_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiController_Firmware_Uppdate_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiController_Firmware_Uppdate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiController_Read_Settings_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiController_Read_Settings_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiController_ResetAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiController_ResetAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiControllerProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiControllerProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiControllerSetTime_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiControllerSetTime_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiCopySettingsToOtherControllers_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiCopySettingsToOtherControllers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDeleteAllFingerprints_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDeleteAllFingerprints_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDeleteExpiredUsersFromAllReaders_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDeleteExpiredUsersFromAllReaders_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDeleteExpiredUsersFromReader_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDeleteExpiredUsersFromReader_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDeleteMap_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDeleteMap_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDeleteOperator_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDeleteOperator_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDeletePendingUpdatesController_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDeletePendingUpdatesController_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDeletePendingUpdatesReader_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDeletePendingUpdatesReader_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDeletePortal_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDeletePortal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDepartment_Delete_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDepartment_Delete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDepartment_Edit_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDepartment_Edit_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDepartments_Add_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDepartments_Add_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDisableGAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDisableGAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDisconnect_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDisconnect_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDoorItemLock_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDoorItemLock_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDoorItemOpen_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDoorItemOpen_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDoorItemProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDoorItemProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDoorItemUnlock_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDoorItemUnlock_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiDuch_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiDuch_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiEditPortal_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiEditPortal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiEnableGAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiEnableGAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiEnglish_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiEnglish_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiExcelTemplate_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiExcelTemplate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiExit_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiExit_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiExport_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiExport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiFind_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiFind_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiFindUser_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiFindUser_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiFreeInputProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiFreeInputProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiFreeOutputActivate_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiFreeOutputActivate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiFreeOutputDisable_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiFreeOutputDisable_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiFreeOutputEnable_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiFreeOutputEnable_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiFreeOutputProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiFreeOutputProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiFrench_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiFrench_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiGAPBDelete_Text1() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiGAPBDelete_Text1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiGAPBProperties_Text1() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiGAPBProperties_Text1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiGerman_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiGerman_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiHelp_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiHelp_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiHolidayTA_Add_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiHolidayTA_Add_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiImport_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiImport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiImportExport_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiImportExport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiItalian_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiItalian_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiLanguage_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiLanguage_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiLogin_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiLogin_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiLogout_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiLogout_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiMailSettings_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiMailSettings_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiMakedonski_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiMakedonski_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiMapProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiMapProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiMaska_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiMaska_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiMemoryStatus_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiMemoryStatus_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiMemoryStatusMainMenu_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiMemoryStatusMainMenu_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiMuster_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiMuster_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiOperatorProperties_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiOperatorProperties_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiOperatorsAdd_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiOperatorsAdd_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_tsmiPendingUpdates_Text() As String
            Get
                Return ResourceManager.GetString("frmMain_tsmiPendingUpdates_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
