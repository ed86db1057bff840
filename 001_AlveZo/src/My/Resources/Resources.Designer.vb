Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Partial Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("AlveZo.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property About() As String
            Get
                Return ResourceManager.GetString("About", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Above() As String
            Get
                Return ResourceManager.GetString("Above", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AbsentShort() As String
            Get
                Return ResourceManager.GetString("AbsentShort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Access() As String
            Get
                Return ResourceManager.GetString("Access", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessLevel() As String
            Get
                Return ResourceManager.GetString("AccessLevel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessLevels() As String
            Get
                Return ResourceManager.GetString("AccessLevels", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Action() As String
            Get
                Return ResourceManager.GetString("Action", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddCamera() As String
            Get
                Return ResourceManager.GetString("AddCamera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddDepartment() As String
            Get
                Return ResourceManager.GetString("AddDepartment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddNew() As String
            Get
                Return ResourceManager.GetString("AddNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddNewVideoSystem() As String
            Get
                Return ResourceManager.GetString("AddNewVideoSystem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddressMismatch() As String
            Get
                Return ResourceManager.GetString("AddressMismatch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllDepartments() As String
            Get
                Return ResourceManager.GetString("AllDepartments", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllDoors() As String
            Get
                Return ResourceManager.GetString("AllDoors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllKeycodesDeleted() As String
            Get
                Return ResourceManager.GetString("AllKeycodesDeleted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllKeycodesDeleteFail() As String
            Get
                Return ResourceManager.GetString("AllKeycodesDeleteFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllTemplatesDeleted() As String
            Get
                Return ResourceManager.GetString("AllTemplatesDeleted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllUsers() As String
            Get
                Return ResourceManager.GetString("AllUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllUsersReport() As String
            Get
                Return ResourceManager.GetString("AllUsersReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ALNoAccess() As String
            Get
                Return ResourceManager.GetString("ALNoAccess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ALUnlimited() As String
            Get
                Return ResourceManager.GetString("ALUnlimited", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property APBDisabledByLift() As String
            Get
                Return ResourceManager.GetString("APBDisabledByLift", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AppIDCannotZero() As String
            Get
                Return ResourceManager.GetString("AppIDCannotZero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationID() As String
            Get
                Return ResourceManager.GetString("ApplicationID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationID0() As String
            Get
                Return ResourceManager.GetString("ApplicationID0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationIDEmpty() As String
            Get
                Return ResourceManager.GetString("ApplicationIDEmpty", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationKey() As String
            Get
                Return ResourceManager.GetString("ApplicationKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationKeyShort() As String
            Get
                Return ResourceManager.GetString("ApplicationKeyShort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationKeyZero() As String
            Get
                Return ResourceManager.GetString("ApplicationKeyZero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apply() As String
            Get
                Return ResourceManager.GetString("Apply", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AppTitle() As String
            Get
                Return ResourceManager.GetString("AppTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property assignment() As String
            Get
                Return ResourceManager.GetString("assignment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AtAreas() As String
            Get
                Return ResourceManager.GetString("AtAreas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AtDoors() As String
            Get
                Return ResourceManager.GetString("AtDoors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AtReaders() As String
            Get
                Return ResourceManager.GetString("AtReaders", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AtSites() As String
            Get
                Return ResourceManager.GetString("AtSites", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Audio() As String
            Get
                Return ResourceManager.GetString("Audio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AuthorisationsPerDoors() As String
            Get
                Return ResourceManager.GetString("AuthorisationsPerDoors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AutoCheck() As String
            Get
                Return ResourceManager.GetString("AutoCheck", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AutoCloseMessagebox() As String
            Get
                Return ResourceManager.GetString("AutoCloseMessagebox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AutoResponse() As String
            Get
                Return ResourceManager.GetString("AutoResponse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BackupEventsDatabases() As String
            Get
                Return ResourceManager.GetString("BackupEventsDatabases", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BackupMainDatabase() As String
            Get
                Return ResourceManager.GetString("BackupMainDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BadSerial() As String
            Get
                Return ResourceManager.GetString("BadSerial", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BadValue() As String
            Get
                Return ResourceManager.GetString("BadValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Begin() As String
            Get
                Return ResourceManager.GetString("Begin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BeginLoadKeys() As String
            Get
                Return ResourceManager.GetString("BeginLoadKeys", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLEResetDone() As String
            Get
                Return ResourceManager.GetString("BLEResetDone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BLEResetTime() As String
            Get
                Return ResourceManager.GetString("BLEResetTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Blue() As String
            Get
                Return ResourceManager.GetString("Blue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BluetoothPower() As String
            Get
                Return ResourceManager.GetString("BluetoothPower", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Buzzer() As String
            Get
                Return ResourceManager.GetString("Buzzer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BuzzerEnabled() As String
            Get
                Return ResourceManager.GetString("BuzzerEnabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BuzzerLevel() As String
            Get
                Return ResourceManager.GetString("BuzzerLevel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BuzzerLevel1() As String
            Get
                Return ResourceManager.GetString("BuzzerLevel1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bytes() As String
            Get
                Return ResourceManager.GetString("bytes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calculate() As String
            Get
                Return ResourceManager.GetString("Calculate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalculateAgain() As String
            Get
                Return ResourceManager.GetString("CalculateAgain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CalibrationSaved() As String
            Get
                Return ResourceManager.GetString("CalibrationSaved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Camera() As String
            Get
                Return ResourceManager.GetString("Camera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotConnectGen2() As String
            Get
                Return ResourceManager.GetString("CannotConnectGen2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CanNotDeleteArea() As String
            Get
                Return ResourceManager.GetString("CanNotDeleteArea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CanNotDeleteSite() As String
            Get
                Return ResourceManager.GetString("CanNotDeleteSite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotReadCard() As String
            Get
                Return ResourceManager.GetString("CannotReadCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardCreated() As String
            Get
                Return ResourceManager.GetString("CardCreated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardErased() As String
            Get
                Return ResourceManager.GetString("CardErased", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardIsEncrypted() As String
            Get
                Return ResourceManager.GetString("CardIsEncrypted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardIsNoUser() As String
            Get
                Return ResourceManager.GetString("CardIsNoUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardNoDesfire() As String
            Get
                Return ResourceManager.GetString("CardNoDesfire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardNotDetected() As String
            Get
                Return ResourceManager.GetString("CardNotDetected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardNumberExpiryTime() As String
            Get
                Return ResourceManager.GetString("CardNumberExpiryTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_AWID() As String
            Get
                Return ResourceManager.GetString("CardType_AWID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_EM() As String
            Get
                Return ResourceManager.GetString("CardType_EM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_HID() As String
            Get
                Return ResourceManager.GetString("CardType_HID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_Mifare0() As String
            Get
                Return ResourceManager.GetString("CardType_Mifare0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_Mifare10() As String
            Get
                Return ResourceManager.GetString("CardType_Mifare10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_Mifare11() As String
            Get
                Return ResourceManager.GetString("CardType_Mifare11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_Mifare18() As String
            Get
                Return ResourceManager.GetString("CardType_Mifare18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_Mifare20() As String
            Get
                Return ResourceManager.GetString("CardType_Mifare20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_Mifare8() As String
            Get
                Return ResourceManager.GetString("CardType_Mifare8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardType_Mifare9() As String
            Get
                Return ResourceManager.GetString("CardType_Mifare9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CardTypeWrong() As String
            Get
                Return ResourceManager.GetString("CardTypeWrong", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeAutoLogin() As String
            Get
                Return ResourceManager.GetString("ChangeAutoLogin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeEncryption() As String
            Get
                Return ResourceManager.GetString("ChangeEncryption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeRatioQuestion() As String
            Get
                Return ResourceManager.GetString("ChangeRatioQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeReaderConfigPassword() As String
            Get
                Return ResourceManager.GetString("ChangeReaderConfigPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeServer() As String
            Get
                Return ResourceManager.GetString("ChangeServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Channel() As String
            Get
                Return ResourceManager.GetString("Channel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChannelVideo() As String
            Get
                Return ResourceManager.GetString("ChannelVideo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CheckAll() As String
            Get
                Return ResourceManager.GetString("CheckAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChecksoftwareUpdate() As String
            Get
                Return ResourceManager.GetString("ChecksoftwareUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ClearCasheMessage() As String
            Get
                Return ResourceManager.GetString("ClearCasheMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ClearEventsDetails() As String
            Get
                Return ResourceManager.GetString("ClearEventsDetails", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ClearEventsFilters() As String
            Get
                Return ResourceManager.GetString("ClearEventsFilters", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Client() As String
            Get
                Return ResourceManager.GetString("Client", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommandForServer_SaveFailed() As String
            Get
                Return ResourceManager.GetString("CommandForServer_SaveFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommandForServer_ServerBusy() As String
            Get
                Return ResourceManager.GetString("CommandForServer_ServerBusy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Commands() As String
            Get
                Return ResourceManager.GetString("Commands", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComPortClosed() As String
            Get
                Return ResourceManager.GetString("ComPortClosed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigLoaded() As String
            Get
                Return ResourceManager.GetString("ConfigLoaded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigNoReset() As String
            Get
                Return ResourceManager.GetString("ConfigNoReset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_1() As String
            Get
                Return ResourceManager.GetString("Configure_It_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_10() As String
            Get
                Return ResourceManager.GetString("Configure_It_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_11() As String
            Get
                Return ResourceManager.GetString("Configure_It_11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_12() As String
            Get
                Return ResourceManager.GetString("Configure_It_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_13() As String
            Get
                Return ResourceManager.GetString("Configure_It_13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_14() As String
            Get
                Return ResourceManager.GetString("Configure_It_14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_15() As String
            Get
                Return ResourceManager.GetString("Configure_It_15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_2() As String
            Get
                Return ResourceManager.GetString("Configure_It_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_3() As String
            Get
                Return ResourceManager.GetString("Configure_It_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_4() As String
            Get
                Return ResourceManager.GetString("Configure_It_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_5() As String
            Get
                Return ResourceManager.GetString("Configure_It_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_6() As String
            Get
                Return ResourceManager.GetString("Configure_It_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_7() As String
            Get
                Return ResourceManager.GetString("Configure_It_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_8() As String
            Get
                Return ResourceManager.GetString("Configure_It_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Configure_It_9() As String
            Get
                Return ResourceManager.GetString("Configure_It_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureEntryMode() As String
            Get
                Return ResourceManager.GetString("ConfigureEntryMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureEWS1() As String
            Get
                Return ResourceManager.GetString("ConfigureEWS1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureEWS2() As String
            Get
                Return ResourceManager.GetString("ConfigureEWS2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureEWS3() As String
            Get
                Return ResourceManager.GetString("ConfigureEWS3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureFlexibility() As String
            Get
                Return ResourceManager.GetString("ConfigureFlexibility", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureHolidayRanges() As String
            Get
                Return ResourceManager.GetString("ConfigureHolidayRanges", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureHolidays() As String
            Get
                Return ResourceManager.GetString("ConfigureHolidays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureParameters() As String
            Get
                Return ResourceManager.GetString("ConfigureParameters", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureReader() As String
            Get
                Return ResourceManager.GetString("ConfigureReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureSensitivity() As String
            Get
                Return ResourceManager.GetString("ConfigureSensitivity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureTZ() As String
            Get
                Return ResourceManager.GetString("ConfigureTZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConfigureWiegand() As String
            Get
                Return ResourceManager.GetString("ConfigureWiegand", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConnectCanceled() As String
            Get
                Return ResourceManager.GetString("ConnectCanceled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Connected() As String
            Get
                Return ResourceManager.GetString("Connected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConnectingDataChannel() As String
            Get
                Return ResourceManager.GetString("ConnectingDataChannel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConnectToReader() As String
            Get
                Return ResourceManager.GetString("ConnectToReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ContinueUpload() As String
            Get
                Return ResourceManager.GetString("ContinueUpload", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlerOffline() As String
            Get
                Return ResourceManager.GetString("ControlerOffline", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlerOnline() As String
            Get
                Return ResourceManager.GetString("ControlerOnline", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Controller() As String
            Get
                Return ResourceManager.GetString("Controller", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Controller_Added() As String
            Get
                Return ResourceManager.GetString("Controller_Added", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Controller_Changed() As String
            Get
                Return ResourceManager.GetString("Controller_Changed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Controller_Deleted() As String
            Get
                Return ResourceManager.GetString("Controller_Deleted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Controller_DoesntExist() As String
            Get
                Return ResourceManager.GetString("Controller_DoesntExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControllerTCPPortal() As String
            Get
                Return ResourceManager.GetString("ControllerTCPPortal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertedID() As String
            Get
                Return ResourceManager.GetString("ConvertedID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertMifare7to4() As String
            Get
                Return ResourceManager.GetString("ConvertMifare7to4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyID() As String
            Get
                Return ResourceManager.GetString("CopyID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Counter() As String
            Get
                Return ResourceManager.GetString("Counter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Counter0to1Action() As String
            Get
                Return ResourceManager.GetString("Counter0to1Action", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Counter16() As String
            Get
                Return ResourceManager.GetString("Counter16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Counter1to0Action() As String
            Get
                Return ResourceManager.GetString("Counter1to0Action", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Counter32() As String
            Get
                Return ResourceManager.GetString("Counter32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Counter4() As String
            Get
                Return ResourceManager.GetString("Counter4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Counter8() As String
            Get
                Return ResourceManager.GetString("Counter8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterBlockAPBUsers() As String
            Get
                Return ResourceManager.GetString("CounterBlockAPBUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterBlockNoAPBUsers() As String
            Get
                Return ResourceManager.GetString("CounterBlockNoAPBUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterBlockReader1() As String
            Get
                Return ResourceManager.GetString("CounterBlockReader1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterCountAPBUsers() As String
            Get
                Return ResourceManager.GetString("CounterCountAPBUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterCountNoAPBUsers1() As String
            Get
                Return ResourceManager.GetString("CounterCountNoAPBUsers1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterCountUsers() As String
            Get
                Return ResourceManager.GetString("CounterCountUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterPowerONValue() As String
            Get
                Return ResourceManager.GetString("CounterPowerONValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterResetByInput() As String
            Get
                Return ResourceManager.GetString("CounterResetByInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterResetDays() As String
            Get
                Return ResourceManager.GetString("CounterResetDays", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterResetTime() As String
            Get
                Return ResourceManager.GetString("CounterResetTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterSendToDisplay() As String
            Get
                Return ResourceManager.GetString("CounterSendToDisplay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterTreshold() As String
            Get
                Return ResourceManager.GetString("CounterTreshold", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterTresholdRelay() As String
            Get
                Return ResourceManager.GetString("CounterTresholdRelay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CounterValueToBeSet() As String
            Get
                Return ResourceManager.GetString("CounterValueToBeSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateConfigurationCard() As String
            Get
                Return ResourceManager.GetString("CreateConfigurationCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateDatabaseBackup() As String
            Get
                Return ResourceManager.GetString("CreateDatabaseBackup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateNew() As String
            Get
                Return ResourceManager.GetString("CreateNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateSnFile() As String
            Get
                Return ResourceManager.GetString("CreateSnFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSNNoEncryption() As String
            Get
                Return ResourceManager.GetString("CSNNoEncryption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomEncryptionDESFire() As String
            Get
                Return ResourceManager.GetString("CustomEncryptionDESFire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomKeyWrong() As String
            Get
                Return ResourceManager.GetString("CustomKeyWrong", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomMasterKey() As String
            Get
                Return ResourceManager.GetString("CustomMasterKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property D1() As String
            Get
                Return ResourceManager.GetString("D1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property D2() As String
            Get
                Return ResourceManager.GetString("D2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property D3() As String
            Get
                Return ResourceManager.GetString("D3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property D4() As String
            Get
                Return ResourceManager.GetString("D4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property D5() As String
            Get
                Return ResourceManager.GetString("D5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property D6() As String
            Get
                Return ResourceManager.GetString("D6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property D7() As String
            Get
                Return ResourceManager.GetString("D7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property D8() As String
            Get
                Return ResourceManager.GetString("D8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Database() As String
            Get
                Return ResourceManager.GetString("Database", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseLogShrinked() As String
            Get
                Return ResourceManager.GetString("DatabaseLogShrinked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseNotExists() As String
            Get
                Return ResourceManager.GetString("DatabaseNotExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseShrinked() As String
            Get
                Return ResourceManager.GetString("DatabaseShrinked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DataEncryption() As String
            Get
                Return ResourceManager.GetString("DataEncryption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatatableFailure() As String
            Get
                Return ResourceManager.GetString("DatatableFailure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatatableRecieveFailed() As String
            Get
                Return ResourceManager.GetString("DatatableRecieveFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatatablesNotRecieved() As String
            Get
                Return ResourceManager.GetString("DatatablesNotRecieved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Day1() As String
            Get
                Return ResourceManager.GetString("Day1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DedicatedClient0() As String
            Get
                Return ResourceManager.GetString("DedicatedClient0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DedicatedClient252() As String
            Get
                Return ResourceManager.GetString("DedicatedClient252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DedicatedClient253() As String
            Get
                Return ResourceManager.GetString("DedicatedClient253", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DedicatedClient254() As String
            Get
                Return ResourceManager.GetString("DedicatedClient254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DedicatedClient255() As String
            Get
                Return ResourceManager.GetString("DedicatedClient255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultMasterKey() As String
            Get
                Return ResourceManager.GetString("DefaultMasterKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteAllFingers() As String
            Get
                Return ResourceManager.GetString("DeleteAllFingers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteAllKeycodes() As String
            Get
                Return ResourceManager.GetString("DeleteAllKeycodes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteAllPendingUpdates() As String
            Get
                Return ResourceManager.GetString("DeleteAllPendingUpdates", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteAllTemplatesFail() As String
            Get
                Return ResourceManager.GetString("DeleteAllTemplatesFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteCacheFiles() As String
            Get
                Return ResourceManager.GetString("DeleteCacheFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteCamerasFromVS() As String
            Get
                Return ResourceManager.GetString("DeleteCamerasFromVS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteController() As String
            Get
                Return ResourceManager.GetString("DeleteController", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteControllerWarning() As String
            Get
                Return ResourceManager.GetString("DeleteControllerWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteDesfireApplicationFromCard() As String
            Get
                Return ResourceManager.GetString("DeleteDesfireApplicationFromCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteDesfireApplicationFromCardWarning() As String
            Get
                Return ResourceManager.GetString("DeleteDesfireApplicationFromCardWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteEventDate() As String
            Get
                Return ResourceManager.GetString("DeleteEventDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteEventPeriod() As String
            Get
                Return ResourceManager.GetString("DeleteEventPeriod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteEventsFailNewEvents() As String
            Get
                Return ResourceManager.GetString("DeleteEventsFailNewEvents", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteEventsFromDB() As String
            Get
                Return ResourceManager.GetString("DeleteEventsFromDB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteEventsInProgress() As String
            Get
                Return ResourceManager.GetString("DeleteEventsInProgress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteEventsWarning() As String
            Get
                Return ResourceManager.GetString("DeleteEventsWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteExpiredUsers() As String
            Get
                Return ResourceManager.GetString("DeleteExpiredUsers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteKey() As String
            Get
                Return ResourceManager.GetString("DeleteKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteKeyAndFingers() As String
            Get
                Return ResourceManager.GetString("DeleteKeyAndFingers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteKeycode() As String
            Get
                Return ResourceManager.GetString("DeleteKeycode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeletePortalWarning() As String
            Get
                Return ResourceManager.GetString("DeletePortalWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteRange() As String
            Get
                Return ResourceManager.GetString("DeleteRange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteReport() As String
            Get
                Return ResourceManager.GetString("DeleteReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteShift() As String
            Get
                Return ResourceManager.GetString("DeleteShift", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteSystemLogs() As String
            Get
                Return ResourceManager.GetString("DeleteSystemLogs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteTaskQuestion() As String
            Get
                Return ResourceManager.GetString("DeleteTaskQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteToolstripButtonQuestion() As String
            Get
                Return ResourceManager.GetString("DeleteToolstripButtonQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteUserFail() As String
            Get
                Return ResourceManager.GetString("DeleteUserFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteUserFail1() As String
            Get
                Return ResourceManager.GetString("DeleteUserFail1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteUserKeys() As String
            Get
                Return ResourceManager.GetString("DeleteUserKeys", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteWorkgroup() As String
            Get
                Return ResourceManager.GetString("DeleteWorkgroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Demo() As String
            Get
                Return ResourceManager.GetString("Demo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DepartmentGeneral() As String
            Get
                Return ResourceManager.GetString("DepartmentGeneral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DepartmentReport() As String
            Get
                Return ResourceManager.GetString("DepartmentReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Departments() As String
            Get
                Return ResourceManager.GetString("Departments", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesfireCustomEncoding() As String
            Get
                Return ResourceManager.GetString("DesfireCustomEncoding", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesfireMasterKey() As String
            Get
                Return ResourceManager.GetString("DesfireMasterKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesktopReaderNotFound() As String
            Get
                Return ResourceManager.GetString("DesktopReaderNotFound", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
