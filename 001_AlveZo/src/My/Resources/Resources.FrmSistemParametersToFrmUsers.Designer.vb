Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property frmSistemParameters_tabBiometry_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_tabBiometry_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_tabSystem_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_tabSystem_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_tabUSBDesktopReaders_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_tabUSBDesktopReaders_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSistemParameters_this_Text() As String
            Get
                Return ResourceManager.GetString("frmSistemParameters_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSite_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmSite_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSite_btnNew_Text() As String
            Get
                Return ResourceManager.GetString("frmSite_btnNew_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSite_chkGlobalFire_Text() As String
            Get
                Return ResourceManager.GetString("frmSite_chkGlobalFire_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSite_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmSite_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSite_lblMusterPoints_Text() As String
            Get
                Return ResourceManager.GetString("frmSite_lblMusterPoints_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnClearAll_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnClearAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnDay_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnDay_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnLoad_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnLoad_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnMonth_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnMonth_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnSelectAll_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnSelectAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnShow_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnShow_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_btnWeek_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_btnWeek_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_checkRepeatDaily_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_checkRepeatDaily_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_colEvent_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_colEvent_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_gbReports_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_gbReports_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_GroupBox1_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_GroupBox1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSystemReports_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmSystemReports_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTACalculate_btnCalculate_Text() As String
            Get
                Return ResourceManager.GetString("frmTACalculate_btnCalculate_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTACalculate_StatusStrip1_Text() As String
            Get
                Return ResourceManager.GetString("frmTACalculate_StatusStrip1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTACalculate_this_Text() As String
            Get
                Return ResourceManager.GetString("frmTACalculate_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnAbsences2_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnAbsences2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnAttendance_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnAttendance_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnDay_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnDay_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnDetailed_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnDetailed_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnEvents_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnEvents_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnFirstLast_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnFirstLast_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnInOut_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnInOut_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnLoad_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnLoad_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnManualEvents_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnManualEvents_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnMaster_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnMaster_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnMaster2_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnMaster2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnMonth_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnMonth_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnMonthlyAbsent_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnMonthlyAbsent_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnShort_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnShort_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnShow_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnShow_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnSummary_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnSummary_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_btnWeek_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_btnWeek_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_checkAllUsers_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_checkAllUsers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_checkRepeatDaily_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_checkRepeatDaily_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_chkAllDepartment_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_chkAllDepartment_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_DataGridViewTextBoxColumn1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmTAReport_DataGridViewTextBoxColumn1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_DataGridViewTextBoxColumn2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmTAReport_DataGridViewTextBoxColumn2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_gbFilter_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_gbFilter_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_gbReports_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_gbReports_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_GroupBox1_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_GroupBox1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_rb0_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_rb0_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_rb1_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_rb1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_rb2_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_rb2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_rb3_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_rb3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_Reader_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmTAReport_Reader_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_tabDepartment_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_tabDepartment_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_this_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTAReport_User_Text() As String
            Get
                Return ResourceManager.GetString("frmTAReport_User_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_btnAdd_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_btnAdd_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_btnCancel_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_btnCancel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_btnDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_btnDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_btnTest_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_btnTest_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_chkEnabled_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_chkEnabled_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_colName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmTasks_colName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_gbParameters_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_gbParameters_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_gbServerTime_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_gbServerTime_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblDayInMonth_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblDayInMonth_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblDestination_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblDestination_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblFileType_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblFileType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblHour_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblHour_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblLanguage_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblLanguage_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblLastPerformed_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblLastPerformed_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblMailTo_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblMailTo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblName_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblRepeat_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblRepeat_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblReport_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblReport_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblTask_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblTask_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_lblWeekday_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_lblWeekday_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmTasks_this_Text() As String
            Get
                Return ResourceManager.GetString("frmTasks_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUSBDongleRegistration_btnAdd_Text() As String
            Get
                Return ResourceManager.GetString("frmUSBDongleRegistration_btnAdd_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUSBDongleRegistration_btnCancel_Text() As String
            Get
                Return ResourceManager.GetString("frmUSBDongleRegistration_btnCancel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUSBDongleRegistration_btnDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmUSBDongleRegistration_btnDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUSBDongleRegistration_btnIdentify_Text() As String
            Get
                Return ResourceManager.GetString("frmUSBDongleRegistration_btnIdentify_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUSBDongleRegistration_colOwner_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmUSBDongleRegistration_colOwner_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUSBDongleRegistration_lblOwner_Text() As String
            Get
                Return ResourceManager.GetString("frmUSBDongleRegistration_lblOwner_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUSBDongleRegistration_lblPlugInUSB_Text() As String
            Get
                Return ResourceManager.GetString("frmUSBDongleRegistration_lblPlugInUSB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUSBDongleRegistration_this_Text() As String
            Get
                Return ResourceManager.GetString("frmUSBDongleRegistration_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUserDetaisEdit_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmUserDetaisEdit_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUserDetaisEdit_colNewNme_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmUserDetaisEdit_colNewNme_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUserDetaisEdit_colOldName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmUserDetaisEdit_colOldName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUserDetaisEdit_this_Text() As String
            Get
                Return ResourceManager.GetString("frmUserDetaisEdit_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnAddToTextLog_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnAddToTextLog_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnCancel_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnCancel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnClearFilters_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnClearFilters_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnEditDetailsDescription_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnEditDetailsDescription_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnFilter_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnFilter_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnLoadTextLog_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnLoadTextLog_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnNew_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnNew_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnReadCardDetails_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnReadCardDetails_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_btnRenewAccess_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_btnRenewAccess_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_cbAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_cbAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_cboxSingleEntry_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_cboxSingleEntry_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_gbID1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_gbID1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_gbID2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_gbID2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_gbID3_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_gbID3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_Ime_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmUsers_Ime_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_Label12_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_Label12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblAL_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblAL_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblBlood_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblBlood_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblDepartment_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblDepartment_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblDetail1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblDetail1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblDetail2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblDetail2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblDetail3_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblDetail3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblDetail4_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblDetail4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblDetail5_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblDetail5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblEmployeeID_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblEmployeeID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblFindByID_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblFindByID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblFindByName_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblFindByName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblHomeAddress_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblHomeAddress_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblHomePhone_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblHomePhone_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblID_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblID1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblID1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblID2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblID2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblID3_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblID3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblJobTitle_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblJobTitle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblKeycode_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblKeycode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblLogID_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblLogID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblMessage_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblMessage_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblPersonalEmail_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblPersonalEmail_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblPrivateMobile_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblPrivateMobile_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality0_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality0_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality3_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality4_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality5_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality6_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality7_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality8_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblQuality9_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblQuality9_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblSCode_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblSCode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblSiteCode_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblSiteCode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblSiteCode1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblSiteCode1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblSiteCode2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblSiteCode2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblSiteCode3_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblSiteCode3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblTime_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblTime_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblType_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblType1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblType1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblType2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblType2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblType3_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblType3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblUCode_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblUCode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblUserCode_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblUserCode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblUserCode1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblUserCode1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblUserCode2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblUserCode2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblUserCode3_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblUserCode3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblUserId_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblUserId_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblUserName_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblUserName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblValFrom_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblValFrom_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblValTo_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblValTo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblW261_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblW261_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblW262_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblW262_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblW263_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblW263_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWebPassword_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWebPassword_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWiegand26_1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWiegand26_1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWiegand26_2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWiegand26_2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWiegand26_3_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWiegand26_3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWiegand26_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWiegand26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWorkAddress_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWorkAddress_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWorkemail_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWorkemail_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWorkFax_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWorkFax_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWorkgroup_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWorkgroup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWorkMobile_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWorkMobile_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_lblWorkPhone_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_lblWorkPhone_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_NameX_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmUsers_NameX_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_ofdFoto_Filter() As String
            Get
                Return ResourceManager.GetString("frmUsers_ofdFoto_Filter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb173_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb173_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
