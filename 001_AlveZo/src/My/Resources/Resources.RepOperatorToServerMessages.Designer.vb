Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property repOperator() As String
            Get
                Return ResourceManager.GetString("repOperator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReportBusy() As String
            Get
                Return ResourceManager.GetString("ReportBusy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReportExist() As String
            Get
                Return ResourceManager.GetString("ReportExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReportRequestSent() As String
            Get
                Return ResourceManager.GetString("ReportRequestSent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Reports() As String
            Get
                Return ResourceManager.GetString("Reports", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repOutDate() As String
            Get
                Return ResourceManager.GetString("repOutDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repOutTime() As String
            Get
                Return ResourceManager.GetString("repOutTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repPageNumber() As String
            Get
                Return ResourceManager.GetString("repPageNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repPoslednaRegistracija() As String
            Get
                Return ResourceManager.GetString("repPoslednaRegistracija", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repPrintDate() As String
            Get
                Return ResourceManager.GetString("repPrintDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repPrvaRegistracija() As String
            Get
                Return ResourceManager.GetString("repPrvaRegistracija", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repRazlika() As String
            Get
                Return ResourceManager.GetString("repRazlika", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repReader() As String
            Get
                Return ResourceManager.GetString("repReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repReason() As String
            Get
                Return ResourceManager.GetString("repReason", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repRecordNumber() As String
            Get
                Return ResourceManager.GetString("repRecordNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repRemote() As String
            Get
                Return ResourceManager.GetString("repRemote", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repSchTimeIn() As String
            Get
                Return ResourceManager.GetString("repSchTimeIn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repSchTimeOut() As String
            Get
                Return ResourceManager.GetString("repSchTimeOut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repShift() As String
            Get
                Return ResourceManager.GetString("repShift", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repStatus() As String
            Get
                Return ResourceManager.GetString("repStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTag() As String
            Get
                Return ResourceManager.GetString("repTag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTime() As String
            Get
                Return ResourceManager.GetString("repTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTo() As String
            Get
                Return ResourceManager.GetString("repTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotal() As String
            Get
                Return ResourceManager.GetString("repTotal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalBreak() As String
            Get
                Return ResourceManager.GetString("repTotalBreak", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalDays() As String
            Get
                Return ResourceManager.GetString("repTotalDays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalEvents() As String
            Get
                Return ResourceManager.GetString("repTotalEvents", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalEvents1() As String
            Get
                Return ResourceManager.GetString("repTotalEvents1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalFullDays() As String
            Get
                Return ResourceManager.GetString("repTotalFullDays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalHalfDays() As String
            Get
                Return ResourceManager.GetString("repTotalHalfDays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalOnly() As String
            Get
                Return ResourceManager.GetString("repTotalOnly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalUsers() As String
            Get
                Return ResourceManager.GetString("repTotalUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalUsers1() As String
            Get
                Return ResourceManager.GetString("repTotalUsers1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repTotalWork() As String
            Get
                Return ResourceManager.GetString("repTotalWork", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repUser() As String
            Get
                Return ResourceManager.GetString("repUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repWeeklyOff() As String
            Get
                Return ResourceManager.GetString("repWeeklyOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repWorkgroup() As String
            Get
                Return ResourceManager.GetString("repWorkgroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RequestSent() As String
            Get
                Return ResourceManager.GetString("RequestSent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetBLE() As String
            Get
                Return ResourceManager.GetString("ResetBLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetBLEQuestion1() As String
            Get
                Return ResourceManager.GetString("ResetBLEQuestion1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetBLEQuestion2() As String
            Get
                Return ResourceManager.GetString("ResetBLEQuestion2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetPassword() As String
            Get
                Return ResourceManager.GetString("ResetPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetPower() As String
            Get
                Return ResourceManager.GetString("ResetPower", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetRollinCode() As String
            Get
                Return ResourceManager.GetString("ResetRollinCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetRollinCodeQuestion() As String
            Get
                Return ResourceManager.GetString("ResetRollinCodeQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resolution() As String
            Get
                Return ResourceManager.GetString("Resolution", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResponseDelay() As String
            Get
                Return ResourceManager.GetString("ResponseDelay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Result_0() As String
            Get
                Return ResourceManager.GetString("Result_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Result_255() As String
            Get
                Return ResourceManager.GetString("Result_255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RevisionHistory() As String
            Get
                Return ResourceManager.GetString("RevisionHistory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rockey_AlreadyExists() As String
            Get
                Return ResourceManager.GetString("Rockey_AlreadyExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rockey_BelongsTo() As String
            Get
                Return ResourceManager.GetString("Rockey_BelongsTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rockey_FindError() As String
            Get
                Return ResourceManager.GetString("Rockey_FindError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rockey_InsertRockey() As String
            Get
                Return ResourceManager.GetString("Rockey_InsertRockey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rockey_MoreThanOneFound() As String
            Get
                Return ResourceManager.GetString("Rockey_MoreThanOneFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rockey_NoRockeyAttachedToPC() As String
            Get
                Return ResourceManager.GetString("Rockey_NoRockeyAttachedToPC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rockey_NotRegistered() As String
            Get
                Return ResourceManager.GetString("Rockey_NotRegistered", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rockey_OpenError() As String
            Get
                Return ResourceManager.GetString("Rockey_OpenError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RotateImage() As String
            Get
                Return ResourceManager.GetString("RotateImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RunScenarioQuestion() As String
            Get
                Return ResourceManager.GetString("RunScenarioQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RunScenarios() As String
            Get
                Return ResourceManager.GetString("RunScenarios", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SafeUsers() As String
            Get
                Return ResourceManager.GetString("SafeUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Save() As String
            Get
                Return ResourceManager.GetString("Save", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveAsDefaultEventFilter() As String
            Get
                Return ResourceManager.GetString("SaveAsDefaultEventFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveEventsFilter() As String
            Get
                Return ResourceManager.GetString("SaveEventsFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveFailed() As String
            Get
                Return ResourceManager.GetString("SaveFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveSnapshot() As String
            Get
                Return ResourceManager.GetString("SaveSnapshot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveTheChangesMade() As String
            Get
                Return ResourceManager.GetString("SaveTheChangesMade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveTo() As String
            Get
                Return ResourceManager.GetString("SaveTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveUser() As String
            Get
                Return ResourceManager.GetString("SaveUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ScanSuccessMsg() As String
            Get
                Return ResourceManager.GetString("ScanSuccessMsg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ScenarioName() As String
            Get
                Return ResourceManager.GetString("ScenarioName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenarios() As String
            Get
                Return ResourceManager.GetString("Scenarios", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SearchPortalsTimeout() As String
            Get
                Return ResourceManager.GetString("SearchPortalsTimeout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seconds() As String
            Get
                Return ResourceManager.GetString("Seconds", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SecurityLevel() As String
            Get
                Return ResourceManager.GetString("SecurityLevel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SecurityMode() As String
            Get
                Return ResourceManager.GetString("SecurityMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectAccessLevel() As String
            Get
                Return ResourceManager.GetString("SelectAccessLevel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectActions() As String
            Get
                Return ResourceManager.GetString("SelectActions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectBackupLocation() As String
            Get
                Return ResourceManager.GetString("SelectBackupLocation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectCorrectID() As String
            Get
                Return ResourceManager.GetString("SelectCorrectID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectDoorsForScenario() As String
            Get
                Return ResourceManager.GetString("SelectDoorsForScenario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectExcelForImport() As String
            Get
                Return ResourceManager.GetString("SelectExcelForImport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectFirmwareversion() As String
            Get
                Return ResourceManager.GetString("SelectFirmwareversion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectMusterReportListFilter() As String
            Get
                Return ResourceManager.GetString("SelectMusterReportListFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectOutputsForScenario() As String
            Get
                Return ResourceManager.GetString("SelectOutputsForScenario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectPortal() As String
            Get
                Return ResourceManager.GetString("SelectPortal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectReader() As String
            Get
                Return ResourceManager.GetString("SelectReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectReaderToEnroll() As String
            Get
                Return ResourceManager.GetString("SelectReaderToEnroll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectStyle() As String
            Get
                Return ResourceManager.GetString("SelectStyle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectTwoControllers() As String
            Get
                Return ResourceManager.GetString("SelectTwoControllers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectUsersTrigger() As String
            Get
                Return ResourceManager.GetString("SelectUsersTrigger", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendCardToDisplay() As String
            Get
                Return ResourceManager.GetString("SendCardToDisplay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendKeyCodeToReader() As String
            Get
                Return ResourceManager.GetString("SendKeyCodeToReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendMail() As String
            Get
                Return ResourceManager.GetString("SendMail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendMailTo() As String
            Get
                Return ResourceManager.GetString("SendMailTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendMailToUserFromEvent() As String
            Get
                Return ResourceManager.GetString("SendMailToUserFromEvent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendMessageToOperators() As String
            Get
                Return ResourceManager.GetString("SendMessageToOperators", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendMessageToPeripheral() As String
            Get
                Return ResourceManager.GetString("SendMessageToPeripheral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendResetKey() As String
            Get
                Return ResourceManager.GetString("SendResetKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendToAll() As String
            Get
                Return ResourceManager.GetString("SendToAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendWiegandOnWrongFinger() As String
            Get
                Return ResourceManager.GetString("SendWiegandOnWrongFinger", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendWiegandOnWrongKeycode() As String
            Get
                Return ResourceManager.GetString("SendWiegandOnWrongKeycode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sensitivity() As String
            Get
                Return ResourceManager.GetString("Sensitivity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SensorType() As String
            Get
                Return ResourceManager.GetString("SensorType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SerialMissmatch() As String
            Get
                Return ResourceManager.GetString("SerialMissmatch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Server() As String
            Get
                Return ResourceManager.GetString("Server", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerConnection_Connected() As String
            Get
                Return ResourceManager.GetString("ServerConnection_Connected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerConnection_Connecting() As String
            Get
                Return ResourceManager.GetString("ServerConnection_Connecting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerConnection_DisconectedFromServer() As String
            Get
                Return ResourceManager.GetString("ServerConnection_DisconectedFromServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerConnection_InvalidOperatorNamePassword() As String
            Get
                Return ResourceManager.GetString("ServerConnection_InvalidOperatorNamePassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerConnection_LoadingData() As String
            Get
                Return ResourceManager.GetString("ServerConnection_LoadingData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerConnection_OperatorAlreadyLoggedIn() As String
            Get
                Return ResourceManager.GetString("ServerConnection_OperatorAlreadyLoggedIn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerConnection_TCP_Connected() As String
            Get
                Return ResourceManager.GetString("ServerConnection_TCP_Connected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerIsRestarting() As String
            Get
                Return ResourceManager.GetString("ServerIsRestarting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_100002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_100002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_100253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_100253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_100254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_100254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_100255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_100255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_101002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_101002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_101253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_101253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_101254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_101254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_101255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_101255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_110001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_110001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_110002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_110002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_110003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_110003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_110253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_110253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_110254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_110254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_110255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_110255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_120001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_120001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_120002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_120002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_120003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_120003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_120253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_120253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_120254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_120254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_120255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_120255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1246() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1246", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1247() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1247", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1252() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_1255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_1255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_130001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_130001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_130002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_130002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_130003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_130003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_130253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_130253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_130254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_130254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_130255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_130255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_150253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_150253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_200001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_200001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_200002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_200002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_200003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_200003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_2001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_2001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_2002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_2002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_200252() As String
            Get
                Return ResourceManager.GetString("ServerMessage_200252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_200253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_200253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_200254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_200254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_200255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_200255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_2003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_2003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_201001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_201001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_201002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_201002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_201003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_201003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_201252() As String
            Get
                Return ResourceManager.GetString("ServerMessage_201252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_201253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_201253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_201254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_201254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_201255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_201255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_202001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_202001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_202002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_202002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_202003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_202003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_202248() As String
            Get
                Return ResourceManager.GetString("ServerMessage_202248", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_202252() As String
            Get
                Return ResourceManager.GetString("ServerMessage_202252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_202253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_202253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_202254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_202254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_202255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_202255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_220002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_220002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_220253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_220253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_220254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_220254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_223001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_223001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_223002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_223002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_223003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_223003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_223253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_223253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_223254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_223254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_223255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_223255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_2253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_2253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_2254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_2254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_2255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_2255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_3002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_3002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_3253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_3253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_3254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_3254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_3255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_3255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_4002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_4002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_4253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_4253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_4254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_4254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_4255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_4255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_50001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_50001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_50002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_50002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_50003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_50003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_5002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_5002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_50253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_50253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_50254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_50254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_50255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_50255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_51001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_51001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_51002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_51002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_51003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_51003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_51253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_51253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_51254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_51254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_51255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_51255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_5253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_5253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_5254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_5254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_5255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_5255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_55001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_55001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_55002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_55002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_55003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_55003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_55004() As String
            Get
                Return ResourceManager.GetString("ServerMessage_55004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_55005() As String
            Get
                Return ResourceManager.GetString("ServerMessage_55005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_56001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_56001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_56002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_56002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_56003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_56003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_56004() As String
            Get
                Return ResourceManager.GetString("ServerMessage_56004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_57001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_57001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_57002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_57002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_57003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_57003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_58001() As String
            Get
                Return ResourceManager.GetString("ServerMessage_58001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_58002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_58002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_58003() As String
            Get
                Return ResourceManager.GetString("ServerMessage_58003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_58253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_58253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_58254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_58254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_58255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_58255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_6002() As String
            Get
                Return ResourceManager.GetString("ServerMessage_6002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_6253() As String
            Get
                Return ResourceManager.GetString("ServerMessage_6253", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
