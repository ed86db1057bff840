Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property TemplateSize() As String
            Get
                Return ResourceManager.GetString("TemplateSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TestDoors() As String
            Get
                Return ResourceManager.GetString("TestDoors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TestExe() As String
            Get
                Return ResourceManager.GetString("TestExe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TestMailRequestSent() As String
            Get
                Return ResourceManager.GetString("TestMailRequestSent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TestMailSentFailed() As String
            Get
                Return ResourceManager.GetString("TestMailSentFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TestMailSentSuccesfully() As String
            Get
                Return ResourceManager.GetString("TestMailSentSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TestMessage() As String
            Get
                Return ResourceManager.GetString("TestMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TestOutputs() As String
            Get
                Return ResourceManager.GetString("TestOutputs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TestPlaySound() As String
            Get
                Return ResourceManager.GetString("TestPlaySound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TimeoutPeriod() As String
            Get
                Return ResourceManager.GetString("TimeoutPeriod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TimeZone() As String
            Get
                Return ResourceManager.GetString("TimeZone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TimeZones() As String
            Get
                Return ResourceManager.GetString("TimeZones", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property titleKeys() As String
            Get
                Return ResourceManager.GetString("titleKeys", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Toggle() As String
            Get
                Return ResourceManager.GetString("Toggle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TooManyWrongPasswords() As String
            Get
                Return ResourceManager.GetString("TooManyWrongPasswords", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TotalPendingUpdates() As String
            Get
                Return ResourceManager.GetString("TotalPendingUpdates", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TriggerEvent() As String
            Get
                Return ResourceManager.GetString("TriggerEvent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TriggerSource() As String
            Get
                Return ResourceManager.GetString("TriggerSource", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TurnOFF() As String
            Get
                Return ResourceManager.GetString("TurnOFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TurnON() As String
            Get
                Return ResourceManager.GetString("TurnON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Type() As String
            Get
                Return ResourceManager.GetString("Type", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unknown() As String
            Get
                Return ResourceManager.GetString("Unknown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnknownIDReport() As String
            Get
                Return ResourceManager.GetString("UnknownIDReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnplugPlugUSB() As String
            Get
                Return ResourceManager.GetString("UnplugPlugUSB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Update() As String
            Get
                Return ResourceManager.GetString("Update", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateAvailableMessage1() As String
            Get
                Return ResourceManager.GetString("UpdateAvailableMessage1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateAvailableMessage2() As String
            Get
                Return ResourceManager.GetString("UpdateAvailableMessage2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateError() As String
            Get
                Return ResourceManager.GetString("UpdateError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateFirmware() As String
            Get
                Return ResourceManager.GetString("UpdateFirmware", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IOReports() As String
            Get
                Return ResourceManager.GetString("IOReports", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdatePROXUSBXS() As String
            Get
                Return ResourceManager.GetString("UpdatePROXUSBXS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UploadAllUsersToReader() As String
            Get
                Return ResourceManager.GetString("UploadAllUsersToReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UserImage() As String
            Get
                Return ResourceManager.GetString("UserImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UserLogUpdated() As String
            Get
                Return ResourceManager.GetString("UserLogUpdated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UsersInAL() As String
            Get
                Return ResourceManager.GetString("UsersInAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UsersInDepartment() As String
            Get
                Return ResourceManager.GetString("UsersInDepartment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UsersInWorkgroup() As String
            Get
                Return ResourceManager.GetString("UsersInWorkgroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UsersReport() As String
            Get
                Return ResourceManager.GetString("UsersReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UsersStrng() As String
            Get
                Return ResourceManager.GetString("UsersStrng", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UsersTitle() As String
            Get
                Return ResourceManager.GetString("UsersTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Version() As String
            Get
                Return ResourceManager.GetString("Version", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VersionMismatch_ClientVersion() As String
            Get
                Return ResourceManager.GetString("VersionMismatch_ClientVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VersionMismatch_MajorVer_UpdateClient() As String
            Get
                Return ResourceManager.GetString("VersionMismatch_MajorVer_UpdateClient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VersionMismatch_MajorVer_UpdateServer() As String
            Get
                Return ResourceManager.GetString("VersionMismatch_MajorVer_UpdateServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VersionMismatch_MinorVer_UpdateClient() As String
            Get
                Return ResourceManager.GetString("VersionMismatch_MinorVer_UpdateClient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VersionMismatch_MinorVer_UpdateServer() As String
            Get
                Return ResourceManager.GetString("VersionMismatch_MinorVer_UpdateServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VersionMismatch_ServerVersion() As String
            Get
                Return ResourceManager.GetString("VersionMismatch_ServerVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VideoSystemNotFoundByIndex() As String
            Get
                Return ResourceManager.GetString("VideoSystemNotFoundByIndex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VideoSystems() As String
            Get
                Return ResourceManager.GetString("VideoSystems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ViewLiveVideo() As String
            Get
                Return ResourceManager.GetString("ViewLiveVideo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WaitForBeep() As String
            Get
                Return ResourceManager.GetString("WaitForBeep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WaitForReset() As String
            Get
                Return ResourceManager.GetString("WaitForReset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Warning() As String
            Get
                Return ResourceManager.GetString("Warning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WatchDog() As String
            Get
                Return ResourceManager.GetString("WatchDog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WD0() As String
            Get
                Return ResourceManager.GetString("WD0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WD1() As String
            Get
                Return ResourceManager.GetString("WD1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WD2() As String
            Get
                Return ResourceManager.GetString("WD2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WD3() As String
            Get
                Return ResourceManager.GetString("WD3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WD4() As String
            Get
                Return ResourceManager.GetString("WD4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WD5() As String
            Get
                Return ResourceManager.GetString("WD5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WD6() As String
            Get
                Return ResourceManager.GetString("WD6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WD7() As String
            Get
                Return ResourceManager.GetString("WD7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebLanguage() As String
            Get
                Return ResourceManager.GetString("WebLanguage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WrongCommand() As String
            Get
                Return ResourceManager.GetString("WrongCommand", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WrongStartByte() As String
            Get
                Return ResourceManager.GetString("WrongStartByte", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
