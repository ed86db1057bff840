Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property frmUsers_rb202_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb202_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb234_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb234_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb240_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb240_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb40_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb40_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb41_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb41_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb42_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb42_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb43_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb43_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb45_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb45_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb46_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb46_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb47_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb47_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_rb48_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_rb48_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tabBasic_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tabBasic_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tabDetails1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tabDetails1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tabDetails2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tabDetails2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tabEnroll_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tabEnroll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tabFO_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tabFO_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tabID_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tabID_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tabTextLog_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tabTextLog_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_this_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tooltip_GetCardID() As String
            Get
                Return ResourceManager.GetString("frmUsers_tooltip_GetCardID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tooltip_SetFoto() As String
            Get
                Return ResourceManager.GetString("frmUsers_tooltip_SetFoto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tooltip_UnsetFoto() As String
            Get
                Return ResourceManager.GetString("frmUsers_tooltip_UnsetFoto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tsmiDelete_All_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tsmiDelete_All_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tsmiDelete_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tsmiDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tsmiEnroll_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tsmiEnroll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tsmiWriteF1_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tsmiWriteF1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsers_tsmiWriteF2_Text() As String
            Get
                Return ResourceManager.GetString("frmUsers_tsmiWriteF2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_btnApply_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_btnApply_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_btnClear_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_btnClear_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_chkAPB_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_chkAPB_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_chkExpire_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_chkExpire_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_chkValid_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_chkValid_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_rbAPBYes_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_rbAPBYes_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_rbEndAfter_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_rbEndAfter_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_rbEndBefore_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_rbEndBefore_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_rbSingleNo_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_rbSingleNo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_rbSingleYes_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_rbSingleYes_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_rbStartAfter_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_rbStartAfter_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_rbStartBefore_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_rbStartBefore_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmUsersFilter_this_Text() As String
            Get
                Return ResourceManager.GetString("frmUsersFilter_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_bit0_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_bit0_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_bit1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_bit1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_bit2_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_bit2_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_bit3_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_bit3_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_bit4_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_bit4_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_bit5_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_bit5_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_bit6_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_bit6_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_bit7_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_bit7_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_btnChange_Size_Text() As String
            Get
                Return ResourceManager.GetString("frmWiegand_btnChange_Size_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmWiegand_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_DataByte_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_DataByte_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_gbFixedBits_Text() As String
            Get
                Return ResourceManager.GetString("frmWiegand_gbFixedBits_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_Item_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_Item_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmWiegand_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_lblFrom_Text() As String
            Get
                Return ResourceManager.GetString("frmWiegand_lblFrom_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_lblTo_Text() As String
            Get
                Return ResourceManager.GetString("frmWiegand_lblTo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_Lokacija_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_Lokacija_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_ParityType_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_ParityType_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_StartByte_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_StartByte_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_StopByte_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWiegand_StopByte_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWiegand_this_Text() As String
            Get
                Return ResourceManager.GetString("frmWiegand_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_Area_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_Area_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_btnSave_Text() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_btnSave_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_cbUseTACodes_Text() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_cbUseTACodes_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_Reader_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_Reader_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_ReaderIn_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_ReaderIn_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_ReaderOut_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_ReaderOut_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_Site1_HeaderText() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_Site1_HeaderText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWorkGroup_this_Text() As String
            Get
                Return ResourceManager.GetString("frmWorkGroup_this_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmYesNoToAll_btnNo_Text() As String
            Get
                Return ResourceManager.GetString("frmYesNoToAll_btnNo_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmYesNoToAll_btnNoToAll_Text() As String
            Get
                Return ResourceManager.GetString("frmYesNoToAll_btnNoToAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmYesNoToAll_btnYes_Text() As String
            Get
                Return ResourceManager.GetString("frmYesNoToAll_btnYes_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmYesNoToAll_btnYesToAll_Text() As String
            Get
                Return ResourceManager.GetString("frmYesNoToAll_btnYesToAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FromCard() As String
            Get
                Return ResourceManager.GetString("FromCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FunctionCards() As String
            Get
                Return ResourceManager.GetString("FunctionCards", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generate() As String
            Get
                Return ResourceManager.GetString("Generate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetBLEConfig() As String
            Get
                Return ResourceManager.GetString("GetBLEConfig", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetCameras() As String
            Get
                Return ResourceManager.GetString("GetCameras", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetCardID() As String
            Get
                Return ResourceManager.GetString("GetCardID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetCounter() As String
            Get
                Return ResourceManager.GetString("GetCounter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetRecords() As String
            Get
                Return ResourceManager.GetString("GetRecords", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetTemplateBySwipe() As String
            Get
                Return ResourceManager.GetString("GetTemplateBySwipe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalAPBGroups() As String
            Get
                Return ResourceManager.GetString("GlobalAPBGroups", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Green() As String
            Get
                Return ResourceManager.GetString("Green", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HalfDayShort() As String
            Get
                Return ResourceManager.GetString("HalfDayShort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HandsTransparent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HandsTransparent", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HardwareCommunicationSTART() As String
            Get
                Return ResourceManager.GetString("HardwareCommunicationSTART", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HardwareCommunicationSTARTED() As String
            Get
                Return ResourceManager.GetString("HardwareCommunicationSTARTED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HardwareCommunicationSTOP() As String
            Get
                Return ResourceManager.GetString("HardwareCommunicationSTOP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HardwareCommunicationSTOPPED() As String
            Get
                Return ResourceManager.GetString("HardwareCommunicationSTOPPED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HardwareReport() As String
            Get
                Return ResourceManager.GetString("HardwareReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Help", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HelpApplicationID1() As String
            Get
                Return ResourceManager.GetString("HelpApplicationID1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpApplicationID2() As String
            Get
                Return ResourceManager.GetString("HelpApplicationID2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpApplicationID3() As String
            Get
                Return ResourceManager.GetString("HelpApplicationID3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpApplicationKey1() As String
            Get
                Return ResourceManager.GetString("HelpApplicationKey1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpApplicationKey2() As String
            Get
                Return ResourceManager.GetString("HelpApplicationKey2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpCustomKey1() As String
            Get
                Return ResourceManager.GetString("HelpCustomKey1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpCustomKey2() As String
            Get
                Return ResourceManager.GetString("HelpCustomKey2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpCustomKey3() As String
            Get
                Return ResourceManager.GetString("HelpCustomKey3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpFileID() As String
            Get
                Return ResourceManager.GetString("HelpFileID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpMasterKey1() As String
            Get
                Return ResourceManager.GetString("HelpMasterKey1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpMasterKey2() As String
            Get
                Return ResourceManager.GetString("HelpMasterKey2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpMasterKey3() As String
            Get
                Return ResourceManager.GetString("HelpMasterKey3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Hide", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HideCameras() As String
            Get
                Return ResourceManager.GetString("HideCameras", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property High() As String
            Get
                Return ResourceManager.GetString("High", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Holiday() As String
            Get
                Return ResourceManager.GetString("Holiday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HolidayRanges() As String
            Get
                Return ResourceManager.GetString("HolidayRanges", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Holidays() As String
            Get
                Return ResourceManager.GetString("Holidays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HolidaysFirmware() As String
            Get
                Return ResourceManager.GetString("HolidaysFirmware", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property iconAbout() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iconAbout", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property iconClient() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iconClient", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property iconException() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iconException", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property iconHelp() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iconHelp", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ID_type_0() As String
            Get
                Return ResourceManager.GetString("ID_type_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_1() As String
            Get
                Return ResourceManager.GetString("ID_type_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_2() As String
            Get
                Return ResourceManager.GetString("ID_type_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_3() As String
            Get
                Return ResourceManager.GetString("ID_type_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_4() As String
            Get
                Return ResourceManager.GetString("ID_type_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_5() As String
            Get
                Return ResourceManager.GetString("ID_type_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_6() As String
            Get
                Return ResourceManager.GetString("ID_type_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_7() As String
            Get
                Return ResourceManager.GetString("ID_type_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_8() As String
            Get
                Return ResourceManager.GetString("ID_type_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ID_type_9() As String
            Get
                Return ResourceManager.GetString("ID_type_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDAlreadyBelongsTo() As String
            Get
                Return ResourceManager.GetString("IDAlreadyBelongsTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDBitCount() As String
            Get
                Return ResourceManager.GetString("IDBitCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDDeleted() As String
            Get
                Return ResourceManager.GetString("IDDeleted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDExist() As String
            Get
                Return ResourceManager.GetString("IDExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDLength() As String
            Get
                Return ResourceManager.GetString("IDLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDNotExist() As String
            Get
                Return ResourceManager.GetString("IDNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDTooBig() As String
            Get
                Return ResourceManager.GetString("IDTooBig", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImageFormat() As String
            Get
                Return ResourceManager.GetString("ImageFormat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImageQuality() As String
            Get
                Return ResourceManager.GetString("ImageQuality", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property imgAdd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgAdd", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgClose() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgClose", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgDeleteDesfireAPP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgDeleteDesfireAPP", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgDownloadCloud() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgDownloadCloud", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgEraseData() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgEraseData", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgPortrait() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgPortrait", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgQRCode() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgQRCode", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgReadCardData() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgReadCardData", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgUpdateSoftware() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgUpdateSoftware", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imgWriteCard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgWriteCard", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property import_poraka1() As String
            Get
                Return ResourceManager.GetString("import_poraka1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka10() As String
            Get
                Return ResourceManager.GetString("import_poraka10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka11() As String
            Get
                Return ResourceManager.GetString("import_poraka11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka12() As String
            Get
                Return ResourceManager.GetString("import_poraka12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka13() As String
            Get
                Return ResourceManager.GetString("import_poraka13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka14() As String
            Get
                Return ResourceManager.GetString("import_poraka14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka15() As String
            Get
                Return ResourceManager.GetString("import_poraka15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka16() As String
            Get
                Return ResourceManager.GetString("import_poraka16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka17() As String
            Get
                Return ResourceManager.GetString("import_poraka17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka18() As String
            Get
                Return ResourceManager.GetString("import_poraka18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka19() As String
            Get
                Return ResourceManager.GetString("import_poraka19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka2() As String
            Get
                Return ResourceManager.GetString("import_poraka2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka20() As String
            Get
                Return ResourceManager.GetString("import_poraka20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka21() As String
            Get
                Return ResourceManager.GetString("import_poraka21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka22() As String
            Get
                Return ResourceManager.GetString("import_poraka22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka23() As String
            Get
                Return ResourceManager.GetString("import_poraka23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka24() As String
            Get
                Return ResourceManager.GetString("import_poraka24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka25() As String
            Get
                Return ResourceManager.GetString("import_poraka25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka26() As String
            Get
                Return ResourceManager.GetString("import_poraka26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka27() As String
            Get
                Return ResourceManager.GetString("import_poraka27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka28() As String
            Get
                Return ResourceManager.GetString("import_poraka28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka29() As String
            Get
                Return ResourceManager.GetString("import_poraka29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka3() As String
            Get
                Return ResourceManager.GetString("import_poraka3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka30() As String
            Get
                Return ResourceManager.GetString("import_poraka30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka31() As String
            Get
                Return ResourceManager.GetString("import_poraka31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka4() As String
            Get
                Return ResourceManager.GetString("import_poraka4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka5() As String
            Get
                Return ResourceManager.GetString("import_poraka5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka6() As String
            Get
                Return ResourceManager.GetString("import_poraka6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka7() As String
            Get
                Return ResourceManager.GetString("import_poraka7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka8() As String
            Get
                Return ResourceManager.GetString("import_poraka8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property import_poraka9() As String
            Get
                Return ResourceManager.GetString("import_poraka9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property importAction_ADD() As String
            Get
                Return ResourceManager.GetString("importAction_ADD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property importAction_ADDED() As String
            Get
                Return ResourceManager.GetString("importAction_ADDED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property importAction_DEFAULT() As String
            Get
                Return ResourceManager.GetString("importAction_DEFAULT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property importAction_EDITED() As String
            Get
                Return ResourceManager.GetString("importAction_EDITED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property importAction_EXIST() As String
            Get
                Return ResourceManager.GetString("importAction_EXIST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property importAction_MODIFY() As String
            Get
                Return ResourceManager.GetString("importAction_MODIFY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property importAction_REJECTED() As String
            Get
                Return ResourceManager.GetString("importAction_REJECTED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property importAction_SKIP() As String
            Get
                Return ResourceManager.GetString("importAction_SKIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportConfig() As String
            Get
                Return ResourceManager.GetString("ImportConfig", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportEncryption() As String
            Get
                Return ResourceManager.GetString("ImportEncryption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncludeExpiredUsers() As String
            Get
                Return ResourceManager.GetString("IncludeExpiredUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncompatibleFirmware() As String
            Get
                Return ResourceManager.GetString("IncompatibleFirmware", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncompleteResponse() As String
            Get
                Return ResourceManager.GetString("IncompleteResponse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectPassword() As String
            Get
                Return ResourceManager.GetString("IncorrectPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectProductCode() As String
            Get
                Return ResourceManager.GetString("IncorrectProductCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectResponseDataBlock() As String
            Get
                Return ResourceManager.GetString("IncorrectResponseDataBlock", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncorrectValue() As String
            Get
                Return ResourceManager.GetString("IncorrectValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InfoFile_Missing() As String
            Get
                Return ResourceManager.GetString("InfoFile_Missing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IniFile_Bad() As String
            Get
                Return ResourceManager.GetString("IniFile_Bad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IniFile_Missing() As String
            Get
                Return ResourceManager.GetString("IniFile_Missing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IniFile_SaveError() As String
            Get
                Return ResourceManager.GetString("IniFile_SaveError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inputs() As String
            Get
                Return ResourceManager.GetString("Inputs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InstallVLC() As String
            Get
                Return ResourceManager.GetString("InstallVLC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidFileName() As String
            Get
                Return ResourceManager.GetString("InvalidFileName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidOrMissingEntry() As String
            Get
                Return ResourceManager.GetString("InvalidOrMissingEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IO0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IO0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
