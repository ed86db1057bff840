Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Device() As String
            Get
                Return ResourceManager.GetString("Device", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Device10() As String
            Get
                Return ResourceManager.GetString("Device10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Device20() As String
            Get
                Return ResourceManager.GetString("Device20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Device21() As String
            Get
                Return ResourceManager.GetString("Device21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Device22() As String
            Get
                Return ResourceManager.GetString("Device22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Device23() As String
            Get
                Return ResourceManager.GetString("Device23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Device24() As String
            Get
                Return ResourceManager.GetString("Device24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeviceConfiguration() As String
            Get
                Return ResourceManager.GetString("DeviceConfiguration", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeviceID() As String
            Get
                Return ResourceManager.GetString("DeviceID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeviceOnline() As String
            Get
                Return ResourceManager.GetString("DeviceOnline", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeviceReadAborted() As String
            Get
                Return ResourceManager.GetString("DeviceReadAborted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeviceUpdateAborted() As String
            Get
                Return ResourceManager.GetString("DeviceUpdateAborted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DisableOutput() As String
            Get
                Return ResourceManager.GetString("DisableOutput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DisconectFromServer() As String
            Get
                Return ResourceManager.GetString("DisconectFromServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disconnect() As String
            Get
                Return ResourceManager.GetString("Disconnect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DisconnectByBeacon() As String
            Get
                Return ResourceManager.GetString("DisconnectByBeacon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DisconnectByLogin() As String
            Get
                Return ResourceManager.GetString("DisconnectByLogin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disconnected() As String
            Get
                Return ResourceManager.GetString("Disconnected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Display() As String
            Get
                Return ResourceManager.GetString("Display", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DisplayAddress() As String
            Get
                Return ResourceManager.GetString("DisplayAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DisplayLanguage() As String
            Get
                Return ResourceManager.GetString("DisplayLanguage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DisplayText() As String
            Get
                Return ResourceManager.GetString("DisplayText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DoNothing() As String
            Get
                Return ResourceManager.GetString("DoNothing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door() As String
            Get
                Return ResourceManager.GetString("Door", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door_Request_Lock() As String
            Get
                Return ResourceManager.GetString("Door_Request_Lock", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door_Request_Open() As String
            Get
                Return ResourceManager.GetString("Door_Request_Open", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door_Request_Unlock() As String
            Get
                Return ResourceManager.GetString("Door_Request_Unlock", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door1() As String
            Get
                Return ResourceManager.GetString("Door1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door2() As String
            Get
                Return ResourceManager.GetString("Door2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door3() As String
            Get
                Return ResourceManager.GetString("Door3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door4() As String
            Get
                Return ResourceManager.GetString("Door4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door5() As String
            Get
                Return ResourceManager.GetString("Door5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Door6() As String
            Get
                Return ResourceManager.GetString("Door6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DoorReport() As String
            Get
                Return ResourceManager.GetString("DoorReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Download() As String
            Get
                Return ResourceManager.GetString("Download", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DoYouWantToContinue() As String
            Get
                Return ResourceManager.GetString("DoYouWantToContinue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DragItemsHere() As String
            Get
                Return ResourceManager.GetString("DragItemsHere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateControllerName() As String
            Get
                Return ResourceManager.GetString("DuplicateControllerName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateControllerSN() As String
            Get
                Return ResourceManager.GetString("DuplicateControllerSN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateHolidayDate() As String
            Get
                Return ResourceManager.GetString("DuplicateHolidayDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateHolidayName() As String
            Get
                Return ResourceManager.GetString("DuplicateHolidayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateMapName() As String
            Get
                Return ResourceManager.GetString("DuplicateMapName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateName() As String
            Get
                Return ResourceManager.GetString("DuplicateName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateOwner() As String
            Get
                Return ResourceManager.GetString("DuplicateOwner", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateServerName() As String
            Get
                Return ResourceManager.GetString("DuplicateServerName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateShiftName() As String
            Get
                Return ResourceManager.GetString("DuplicateShiftName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateTaskName() As String
            Get
                Return ResourceManager.GetString("DuplicateTaskName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EachDay() As String
            Get
                Return ResourceManager.GetString("EachDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edit() As String
            Get
                Return ResourceManager.GetString("Edit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditFailed_Controllers() As String
            Get
                Return ResourceManager.GetString("EditFailed_Controllers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditFailed_Shifts() As String
            Get
                Return ResourceManager.GetString("EditFailed_Shifts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditFailed_Users() As String
            Get
                Return ResourceManager.GetString("EditFailed_Users", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditFailed_Workgroups() As String
            Get
                Return ResourceManager.GetString("EditFailed_Workgroups", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EmailDetailWrong() As String
            Get
                Return ResourceManager.GetString("EmailDetailWrong", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnableDisplay() As String
            Get
                Return ResourceManager.GetString("EnableDisplay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enableliftcontrol() As String
            Get
                Return ResourceManager.GetString("Enableliftcontrol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnableOutput() As String
            Get
                Return ResourceManager.GetString("EnableOutput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnableShadowTable() As String
            Get
                Return ResourceManager.GetString("EnableShadowTable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EncryptCard() As String
            Get
                Return ResourceManager.GetString("EncryptCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EncryptionChanged() As String
            Get
                Return ResourceManager.GetString("EncryptionChanged", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EncryptionImported() As String
            Get
                Return ResourceManager.GetString("EncryptionImported", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EncryptionParameters() As String
            Get
                Return ResourceManager.GetString("EncryptionParameters", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EncryptionParametersTitle() As String
            Get
                Return ResourceManager.GetString("EncryptionParametersTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EncryptionSaved() As String
            Get
                Return ResourceManager.GetString("EncryptionSaved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property End1() As String
            Get
                Return ResourceManager.GetString("End1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EndDate() As String
            Get
                Return ResourceManager.GetString("EndDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EndLoadKeys() As String
            Get
                Return ResourceManager.GetString("EndLoadKeys", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EndTime() As String
            Get
                Return ResourceManager.GetString("EndTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnrolementSuccess() As String
            Get
                Return ResourceManager.GetString("EnrolementSuccess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnrollDisplacement() As String
            Get
                Return ResourceManager.GetString("EnrollDisplacement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnrolledFingers() As String
            Get
                Return ResourceManager.GetString("EnrolledFingers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnrollFailedTryAgain() As String
            Get
                Return ResourceManager.GetString("EnrollFailedTryAgain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnrollMode() As String
            Get
                Return ResourceManager.GetString("EnrollMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterAccessDeniedAllowed() As String
            Get
                Return ResourceManager.GetString("EnterAccessDeniedAllowed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterApplicationID() As String
            Get
                Return ResourceManager.GetString("EnterApplicationID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterFilePassword() As String
            Get
                Return ResourceManager.GetString("EnterFilePassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterGroupName() As String
            Get
                Return ResourceManager.GetString("EnterGroupName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterOffset() As String
            Get
                Return ResourceManager.GetString("EnterOffset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterPlateNumber() As String
            Get
                Return ResourceManager.GetString("EnterPlateNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterScenarioName() As String
            Get
                Return ResourceManager.GetString("EnterScenarioName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterTemplateDescription() As String
            Get
                Return ResourceManager.GetString("EnterTemplateDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterTextAndAddToLog() As String
            Get
                Return ResourceManager.GetString("EnterTextAndAddToLog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnterUserName() As String
            Get
                Return ResourceManager.GetString("EnterUserName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode1() As String
            Get
                Return ResourceManager.GetString("EntryMode1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode142() As String
            Get
                Return ResourceManager.GetString("EntryMode142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode170() As String
            Get
                Return ResourceManager.GetString("EntryMode170", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode172() As String
            Get
                Return ResourceManager.GetString("EntryMode172", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode2() As String
            Get
                Return ResourceManager.GetString("EntryMode2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode240() As String
            Get
                Return ResourceManager.GetString("EntryMode240", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode252() As String
            Get
                Return ResourceManager.GetString("EntryMode252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode255() As String
            Get
                Return ResourceManager.GetString("EntryMode255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode3() As String
            Get
                Return ResourceManager.GetString("EntryMode3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode4() As String
            Get
                Return ResourceManager.GetString("EntryMode4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode5() As String
            Get
                Return ResourceManager.GetString("EntryMode5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EntryMode6() As String
            Get
                Return ResourceManager.GetString("EntryMode6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EraseCard() As String
            Get
                Return ResourceManager.GetString("EraseCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EraseConfigCard() As String
            Get
                Return ResourceManager.GetString("EraseConfigCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCodeRecieved() As String
            Get
                Return ResourceManager.GetString("ErrorCodeRecieved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingDesfireFile() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingDesfireFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorDownloadPeriods() As String
            Get
                Return ResourceManager.GetString("ErrorDownloadPeriods", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorInResponse() As String
            Get
                Return ResourceManager.GetString("ErrorInResponse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorOpenDesign() As String
            Get
                Return ResourceManager.GetString("ErrorOpenDesign", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorSavingServers() As String
            Get
                Return ResourceManager.GetString("ErrorSavingServers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorWritingToDesfireFile() As String
            Get
                Return ResourceManager.GetString("ErrorWritingToDesfireFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EvacuationAutoPrint() As String
            Get
                Return ResourceManager.GetString("EvacuationAutoPrint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EvacuationReport() As String
            Get
                Return ResourceManager.GetString("EvacuationReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventCodeExpiryTime() As String
            Get
                Return ResourceManager.GetString("EventCodeExpiryTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventCodePermanent() As String
            Get
                Return ResourceManager.GetString("EventCodePermanent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventFilterSaved() As String
            Get
                Return ResourceManager.GetString("EventFilterSaved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventsDeleted() As String
            Get
                Return ResourceManager.GetString("EventsDeleted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventUserImageSize() As String
            Get
                Return ResourceManager.GetString("EventUserImageSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX0() As String
            Get
                Return ResourceManager.GetString("EventX0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX1() As String
            Get
                Return ResourceManager.GetString("EventX1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10001() As String
            Get
                Return ResourceManager.GetString("EventX10001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10002() As String
            Get
                Return ResourceManager.GetString("EventX10002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10003() As String
            Get
                Return ResourceManager.GetString("EventX10003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10102() As String
            Get
                Return ResourceManager.GetString("EventX10102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10201() As String
            Get
                Return ResourceManager.GetString("EventX10201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10202() As String
            Get
                Return ResourceManager.GetString("EventX10202", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10301() As String
            Get
                Return ResourceManager.GetString("EventX10301", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10302() As String
            Get
                Return ResourceManager.GetString("EventX10302", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10303() As String
            Get
                Return ResourceManager.GetString("EventX10303", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX10304() As String
            Get
                Return ResourceManager.GetString("EventX10304", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX11002() As String
            Get
                Return ResourceManager.GetString("EventX11002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX12002() As String
            Get
                Return ResourceManager.GetString("EventX12002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX128() As String
            Get
                Return ResourceManager.GetString("EventX128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX129() As String
            Get
                Return ResourceManager.GetString("EventX129", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX130() As String
            Get
                Return ResourceManager.GetString("EventX130", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX13002() As String
            Get
                Return ResourceManager.GetString("EventX13002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX131() As String
            Get
                Return ResourceManager.GetString("EventX131", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX132() As String
            Get
                Return ResourceManager.GetString("EventX132", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX133() As String
            Get
                Return ResourceManager.GetString("EventX133", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX134() As String
            Get
                Return ResourceManager.GetString("EventX134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX135() As String
            Get
                Return ResourceManager.GetString("EventX135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX136() As String
            Get
                Return ResourceManager.GetString("EventX136", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX137() As String
            Get
                Return ResourceManager.GetString("EventX137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX138() As String
            Get
                Return ResourceManager.GetString("EventX138", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX139() As String
            Get
                Return ResourceManager.GetString("EventX139", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX140() As String
            Get
                Return ResourceManager.GetString("EventX140", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX14003() As String
            Get
                Return ResourceManager.GetString("EventX14003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX141() As String
            Get
                Return ResourceManager.GetString("EventX141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX142() As String
            Get
                Return ResourceManager.GetString("EventX142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX143() As String
            Get
                Return ResourceManager.GetString("EventX143", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX144() As String
            Get
                Return ResourceManager.GetString("EventX144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX145() As String
            Get
                Return ResourceManager.GetString("EventX145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX146() As String
            Get
                Return ResourceManager.GetString("EventX146", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX148() As String
            Get
                Return ResourceManager.GetString("EventX148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX149() As String
            Get
                Return ResourceManager.GetString("EventX149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX150() As String
            Get
                Return ResourceManager.GetString("EventX150", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX151() As String
            Get
                Return ResourceManager.GetString("EventX151", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX152() As String
            Get
                Return ResourceManager.GetString("EventX152", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX153() As String
            Get
                Return ResourceManager.GetString("EventX153", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX154() As String
            Get
                Return ResourceManager.GetString("EventX154", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX155() As String
            Get
                Return ResourceManager.GetString("EventX155", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX156() As String
            Get
                Return ResourceManager.GetString("EventX156", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX157() As String
            Get
                Return ResourceManager.GetString("EventX157", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX158() As String
            Get
                Return ResourceManager.GetString("EventX158", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX159() As String
            Get
                Return ResourceManager.GetString("EventX159", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX160() As String
            Get
                Return ResourceManager.GetString("EventX160", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX175() As String
            Get
                Return ResourceManager.GetString("EventX175", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX176() As String
            Get
                Return ResourceManager.GetString("EventX176", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX177() As String
            Get
                Return ResourceManager.GetString("EventX177", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX178() As String
            Get
                Return ResourceManager.GetString("EventX178", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX179() As String
            Get
                Return ResourceManager.GetString("EventX179", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX180() As String
            Get
                Return ResourceManager.GetString("EventX180", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX181() As String
            Get
                Return ResourceManager.GetString("EventX181", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX182() As String
            Get
                Return ResourceManager.GetString("EventX182", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX183() As String
            Get
                Return ResourceManager.GetString("EventX183", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX184() As String
            Get
                Return ResourceManager.GetString("EventX184", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX185() As String
            Get
                Return ResourceManager.GetString("EventX185", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX190() As String
            Get
                Return ResourceManager.GetString("EventX190", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX191() As String
            Get
                Return ResourceManager.GetString("EventX191", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX192() As String
            Get
                Return ResourceManager.GetString("EventX192", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX193() As String
            Get
                Return ResourceManager.GetString("EventX193", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX2() As String
            Get
                Return ResourceManager.GetString("EventX2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX20() As String
            Get
                Return ResourceManager.GetString("EventX20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX200() As String
            Get
                Return ResourceManager.GetString("EventX200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX20001() As String
            Get
                Return ResourceManager.GetString("EventX20001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX20002() As String
            Get
                Return ResourceManager.GetString("EventX20002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX20003() As String
            Get
                Return ResourceManager.GetString("EventX20003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX20004() As String
            Get
                Return ResourceManager.GetString("EventX20004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX201() As String
            Get
                Return ResourceManager.GetString("EventX201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX202() As String
            Get
                Return ResourceManager.GetString("EventX202", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX203() As String
            Get
                Return ResourceManager.GetString("EventX203", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX204() As String
            Get
                Return ResourceManager.GetString("EventX204", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX205() As String
            Get
                Return ResourceManager.GetString("EventX205", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX209() As String
            Get
                Return ResourceManager.GetString("EventX209", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX21() As String
            Get
                Return ResourceManager.GetString("EventX21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX210() As String
            Get
                Return ResourceManager.GetString("EventX210", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX236() As String
            Get
                Return ResourceManager.GetString("EventX236", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX237() As String
            Get
                Return ResourceManager.GetString("EventX237", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX238() As String
            Get
                Return ResourceManager.GetString("EventX238", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX244() As String
            Get
                Return ResourceManager.GetString("EventX244", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX245() As String
            Get
                Return ResourceManager.GetString("EventX245", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX246() As String
            Get
                Return ResourceManager.GetString("EventX246", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX247() As String
            Get
                Return ResourceManager.GetString("EventX247", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX248() As String
            Get
                Return ResourceManager.GetString("EventX248", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX249() As String
            Get
                Return ResourceManager.GetString("EventX249", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX250() As String
            Get
                Return ResourceManager.GetString("EventX250", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX251() As String
            Get
                Return ResourceManager.GetString("EventX251", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX252() As String
            Get
                Return ResourceManager.GetString("EventX252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX253() As String
            Get
                Return ResourceManager.GetString("EventX253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX254() As String
            Get
                Return ResourceManager.GetString("EventX254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX255() As String
            Get
                Return ResourceManager.GetString("EventX255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX3() As String
            Get
                Return ResourceManager.GetString("EventX3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX30() As String
            Get
                Return ResourceManager.GetString("EventX30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX30001() As String
            Get
                Return ResourceManager.GetString("EventX30001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX30002() As String
            Get
                Return ResourceManager.GetString("EventX30002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX30003() As String
            Get
                Return ResourceManager.GetString("EventX30003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX31001() As String
            Get
                Return ResourceManager.GetString("EventX31001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX31002() As String
            Get
                Return ResourceManager.GetString("EventX31002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX32015() As String
            Get
                Return ResourceManager.GetString("EventX32015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX32016() As String
            Get
                Return ResourceManager.GetString("EventX32016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX4() As String
            Get
                Return ResourceManager.GetString("EventX4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX40() As String
            Get
                Return ResourceManager.GetString("EventX40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX40001() As String
            Get
                Return ResourceManager.GetString("EventX40001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX40002() As String
            Get
                Return ResourceManager.GetString("EventX40002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX40003() As String
            Get
                Return ResourceManager.GetString("EventX40003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX41() As String
            Get
                Return ResourceManager.GetString("EventX41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX41001() As String
            Get
                Return ResourceManager.GetString("EventX41001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX41002() As String
            Get
                Return ResourceManager.GetString("EventX41002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42() As String
            Get
                Return ResourceManager.GetString("EventX42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42010() As String
            Get
                Return ResourceManager.GetString("EventX42010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42011() As String
            Get
                Return ResourceManager.GetString("EventX42011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42012() As String
            Get
                Return ResourceManager.GetString("EventX42012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42013() As String
            Get
                Return ResourceManager.GetString("EventX42013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42014() As String
            Get
                Return ResourceManager.GetString("EventX42014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42015() As String
            Get
                Return ResourceManager.GetString("EventX42015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42016() As String
            Get
                Return ResourceManager.GetString("EventX42016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42017() As String
            Get
                Return ResourceManager.GetString("EventX42017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX42018() As String
            Get
                Return ResourceManager.GetString("EventX42018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX43() As String
            Get
                Return ResourceManager.GetString("EventX43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX45() As String
            Get
                Return ResourceManager.GetString("EventX45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX45002() As String
            Get
                Return ResourceManager.GetString("EventX45002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX46() As String
            Get
                Return ResourceManager.GetString("EventX46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX46002() As String
            Get
                Return ResourceManager.GetString("EventX46002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX47() As String
            Get
                Return ResourceManager.GetString("EventX47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX47002() As String
            Get
                Return ResourceManager.GetString("EventX47002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX48() As String
            Get
                Return ResourceManager.GetString("EventX48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX48002() As String
            Get
                Return ResourceManager.GetString("EventX48002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX49() As String
            Get
                Return ResourceManager.GetString("EventX49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX49002() As String
            Get
                Return ResourceManager.GetString("EventX49002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX5() As String
            Get
                Return ResourceManager.GetString("EventX5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX50() As String
            Get
                Return ResourceManager.GetString("EventX50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX50001() As String
            Get
                Return ResourceManager.GetString("EventX50001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX50002() As String
            Get
                Return ResourceManager.GetString("EventX50002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX50003() As String
            Get
                Return ResourceManager.GetString("EventX50003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX50004() As String
            Get
                Return ResourceManager.GetString("EventX50004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX50005() As String
            Get
                Return ResourceManager.GetString("EventX50005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX51() As String
            Get
                Return ResourceManager.GetString("EventX51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX51001() As String
            Get
                Return ResourceManager.GetString("EventX51001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX51002() As String
            Get
                Return ResourceManager.GetString("EventX51002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX51003() As String
            Get
                Return ResourceManager.GetString("EventX51003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX52() As String
            Get
                Return ResourceManager.GetString("EventX52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX53() As String
            Get
                Return ResourceManager.GetString("EventX53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX54() As String
            Get
                Return ResourceManager.GetString("EventX54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX55() As String
            Get
                Return ResourceManager.GetString("EventX55", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
