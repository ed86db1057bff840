Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Floor() As String
            Get
                Return ResourceManager.GetString("Floor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FloorName() As String
            Get
                Return ResourceManager.GetString("FloorName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Floors() As String
            Get
                Return ResourceManager.GetString("Floors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FOC_MODE_message1() As String
            Get
                Return ResourceManager.GetString("FOC_MODE_message1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FOC_MODE_message2() As String
            Get
                Return ResourceManager.GetString("FOC_MODE_message2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FOReport() As String
            Get
                Return ResourceManager.GetString("FOReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormatCardWarning() As String
            Get
                Return ResourceManager.GetString("FormatCardWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FreeInput() As String
            Get
                Return ResourceManager.GetString("FreeInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FreeOutput() As String
            Get
                Return ResourceManager.GetString("FreeOutput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FreeScanDelay() As String
            Get
                Return ResourceManager.GetString("FreeScanDelay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FreeScanMode() As String
            Get
                Return ResourceManager.GetString("FreeScanMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Frequency() As String
            Get
                Return ResourceManager.GetString("Frequency", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmAbout_LabelVersion_Text() As String
            Get
                Return ResourceManager.GetString("frmAbout_LabelVersion_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmAccessLevel_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmAccessLevel_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmAccessLevel_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmAccessLevel_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmAccessLevel_this_Text() As String
            Get
                Return ResourceManager.GetString("frmAccessLevel_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmArea_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmArea_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmArea_btnNew_Text() As String
            Get
                Return ResourceManager.GetString("frmArea_btnNew_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmArea_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmArea_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_btnClose_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_btnClose_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_btnFormat_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_btnFormat_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_btnGoToUser_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_btnGoToUser_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_btnReadCard_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_btnReadCard_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_chbFinger1_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_chbFinger1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_chbFinger2_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_chbFinger2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_gbFingers_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_gbFingers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_lblCardID_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_lblCardID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_lblCardIDWiegand26_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_lblCardIDWiegand26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_lblCardType_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_lblCardType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_lblSiteCode_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_lblSiteCode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_lblSiteCodeWiegand26_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_lblSiteCodeWiegand26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_lblUser_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_lblUser_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_lblUserCode_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_lblUserCode_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardDetailsUSB_lblUserCodeWiegand26_Text() As String
            Get
                Return ResourceManager.GetString("frmCardDetailsUSB_lblUserCodeWiegand26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardPrint_tsbuttonPrint_Text() As String
            Get
                Return ResourceManager.GetString("frmCardPrint_tsbuttonPrint_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardPrint_tslabelSelectDesign_Text() As String
            Get
                Return ResourceManager.GetString("frmCardPrint_tslabelSelectDesign_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardPrint_tslabelSelectPrinter_Text() As String
            Get
                Return ResourceManager.GetString("frmCardPrint_tslabelSelectPrinter_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCardPrint_tslabelSelectUser_Text() As String
            Get
                Return ResourceManager.GetString("frmCardPrint_tslabelSelectUser_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmChangeOperatorPassword_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmChangeOperatorPassword_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmChangeOperatorPassword_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmChangeOperatorPassword_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmChangeOperatorPassword_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmChangeOperatorPassword_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmChangeOperatorPassword_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmChangeOperatorPassword_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmChangeOperatorPassword_this_Text() As String
            Get
                Return ResourceManager.GetString("frmChangeOperatorPassword_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmClientParameters_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmClientParameters_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmClientParameters_chkCardFormat_Text() As String
            Get
                Return ResourceManager.GetString("frmClientParameters_chkCardFormat_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmClientParameters_chkUseCache_Text() As String
            Get
                Return ResourceManager.GetString("frmClientParameters_chkUseCache_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmClientParameters_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmClientParameters_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmClientParameters_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmClientParameters_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmClientParameters_lblDefaultCardPrinter_Text1() As String
            Get
                Return ResourceManager.GetString("frmClientParameters_lblDefaultCardPrinter_Text1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmClientParameters_this_Text() As String
            Get
                Return ResourceManager.GetString("frmClientParameters_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCopyTZandHolidays_btnClearAll_Text() As String
            Get
                Return ResourceManager.GetString("frmCopyTZandHolidays_btnClearAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCopyTZandHolidays_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmCopyTZandHolidays_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCopyTZandHolidays_btnSelectAll_Text() As String
            Get
                Return ResourceManager.GetString("frmCopyTZandHolidays_btnSelectAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCopyTZandHolidays_chkHolidays_Text() As String
            Get
                Return ResourceManager.GetString("frmCopyTZandHolidays_chkHolidays_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCopyTZandHolidays_chkTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmCopyTZandHolidays_chkTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDepartment_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmDepartment_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDepartment_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmDepartment_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbAjar1_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbAjar1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbAjar2_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbAjar2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbAjar3_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbAjar3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbAjar4_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbAjar4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbAjar5_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbAjar5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbAjar6_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbAjar6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbAjar7_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbAjar7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbAjar8_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbAjar8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbDI1_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbDI1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbDI2_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbDI2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbDI3_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbDI3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbDI4_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbDI4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbDI5_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbDI5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbDI6_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbDI6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbDI7_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbDI7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbDI8_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbDI8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbForced1_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbForced1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbForced2_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbForced2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbForced3_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbForced3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbForced4_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbForced4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbForced5_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbForced5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbForced6_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbForced6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbForced7_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbForced7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbForced8_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbForced8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLeft1_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLeft1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLeft2_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLeft2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLeft3_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLeft3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLeft4_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLeft4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLeft5_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLeft5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLeft6_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLeft6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLeft7_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLeft7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLeft8_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLeft8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLegaly1_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLegaly1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLegaly2_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLegaly2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLegaly3_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLegaly3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLegaly4_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLegaly4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLegaly5_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLegaly5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLegaly6_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLegaly6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLegaly7_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLegaly7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbLegaly8_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbLegaly8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cboType_Items() As String
            Get
                Return ResourceManager.GetString("frmDoor_cboType_Items", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cboType_Items1() As String
            Get
                Return ResourceManager.GetString("frmDoor_cboType_Items1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cboType_Items2() As String
            Get
                Return ResourceManager.GetString("frmDoor_cboType_Items2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cboType_Items3() As String
            Get
                Return ResourceManager.GetString("frmDoor_cboType_Items3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cboType_Items4() As String
            Get
                Return ResourceManager.GetString("frmDoor_cboType_Items4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cboType_Items5() As String
            Get
                Return ResourceManager.GetString("frmDoor_cboType_Items5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbPBO1_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbPBO1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbPBO2_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbPBO2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbPBO3_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbPBO3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbPBO4_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbPBO4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbPBO5_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbPBO5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbPBO6_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbPBO6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbPBO7_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbPBO7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_cbPBO8_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_cbPBO8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_checkPBEnabledByTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_checkPBEnabledByTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_chkDoorEnabledByTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_chkDoorEnabledByTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_DoorEnabled_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmDoor_DoorEnabled_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_FreeAccess_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmDoor_FreeAccess_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_groupAlarms_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_groupAlarms_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_groupIN_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_groupIN_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_groupOUT_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_groupOUT_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label10_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label11_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label12_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label14_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label16_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label6_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label6_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label7_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label8_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label8_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Label9_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_Label9_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_lblDSType_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_lblDSType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_lblEnableDoor_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_lblEnableDoor_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_lblEnableDS_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_lblEnableDS_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_lblPBEnable_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_lblPBEnable_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_lblPBType_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_lblPBType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_lblType_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_lblType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_PBEnabled_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmDoor_PBEnabled_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_rbDeactFO_ByDoorSensor_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_rbDeactFO_ByDoorSensor_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_rbDeactFO_ByFOSetting_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_rbDeactFO_ByFOSetting_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_rbDSNC_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_rbDSNC_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_rbDSNO_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_rbDSNO_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_rbPBNC_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_rbPBNC_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_rbPBNO_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_rbPBNO_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Start_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmDoor_Start_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_tabAlarm_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_tabAlarm_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_tabAux_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_tabAux_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_tabBasic_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_tabBasic_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_tabTZ_Text() As String
            Get
                Return ResourceManager.GetString("frmDoor_tabTZ_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_TEnd_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmDoor_TEnd_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_TZName_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmDoor_TZName_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDoor_Zone_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmDoor_Zone_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEvacuation_btnChange_Text() As String
            Get
                Return ResourceManager.GetString("frmEvacuation_btnChange_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEvacuation_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmEvacuation_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_btnChangeRatio_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_btnChangeRatio_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_cbRecycle_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_cbRecycle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_cbResetAPBonPower1_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_cbResetAPBonPower1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_cbResetAPBonPower2_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_cbResetAPBonPower2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_chkDisable_Communication_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_chkDisable_Communication_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_chkGlobalFire_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_chkGlobalFire_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_DataGridViewTextBoxColumn1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_DataGridViewTextBoxColumn1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_DataGridViewTextBoxColumn2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_DataGridViewTextBoxColumn2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Friday_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Friday_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_gbControllerTimeZone_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_gbControllerTimeZone_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_gbLocal_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_gbLocal_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_groupAPB_FI1_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_groupAPB_FI1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_groupAPB_FI2_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_groupAPB_FI2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_groupAPB1_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_groupAPB1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_groupAPB2_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_groupAPB2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_groupEntry1_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_groupEntry1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_groupMantrap_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_groupMantrap_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Holiday_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmEWS_Holiday_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label13_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label14_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label15_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label19_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label20_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label23_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label24_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label26_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label4_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_Label7_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_Label7_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEWS_lblGAPBInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmEWS_lblGAPBInfo_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
