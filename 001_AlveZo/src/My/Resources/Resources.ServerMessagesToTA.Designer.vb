Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property ServerMessage_6254() As String
            Get
                Return ResourceManager.GetString("ServerMessage_6254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_6255() As String
            Get
                Return ResourceManager.GetString("ServerMessage_6255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_MailSettingsChanged() As String
            Get
                Return ResourceManager.GetString("ServerMessage_MailSettingsChanged", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_QRCodeSettingsChanged() As String
            Get
                Return ResourceManager.GetString("ServerMessage_QRCodeSettingsChanged", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerMessage_SystemParamChanged() As String
            Get
                Return ResourceManager.GetString("ServerMessage_SystemParamChanged", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerRecordNotFound() As String
            Get
                Return ResourceManager.GetString("ServerRecordNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ServerRefusedConnection() As String
            Get
                Return ResourceManager.GetString("ServerRefusedConnection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetCounter() As String
            Get
                Return ResourceManager.GetString("SetCounter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetCounterCard() As String
            Get
                Return ResourceManager.GetString("SetCounterCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetCounterQuestion() As String
            Get
                Return ResourceManager.GetString("SetCounterQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetDisplay() As String
            Get
                Return ResourceManager.GetString("SetDisplay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetupOK() As String
            Get
                Return ResourceManager.GetString("SetupOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetupPortal() As String
            Get
                Return ResourceManager.GetString("SetupPortal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Show() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Show", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowHardwareEventImage() As String
            Get
                Return ResourceManager.GetString("ShowHardwareEventImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ShowPopupMessage() As String
            Get
                Return ResourceManager.GetString("ShowPopupMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ShowUserEventImage() As String
            Get
                Return ResourceManager.GetString("ShowUserEventImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ShrinkDatabase() As String
            Get
                Return ResourceManager.GetString("ShrinkDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SingleUserReport() As String
            Get
                Return ResourceManager.GetString("SingleUserReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sites() As String
            Get
                Return ResourceManager.GetString("Sites", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SoundOperators() As String
            Get
                Return ResourceManager.GetString("SoundOperators", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartBLEFWUpdate() As String
            Get
                Return ResourceManager.GetString("StartBLEFWUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartDate() As String
            Get
                Return ResourceManager.GetString("StartDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartExe() As String
            Get
                Return ResourceManager.GetString("StartExe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StartTime() As String
            Get
                Return ResourceManager.GetString("StartTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stop1() As String
            Get
                Return ResourceManager.GetString("Stop1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StopPlaying() As String
            Get
                Return ResourceManager.GetString("StopPlaying", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigDoorRelay() As String
            Get
                Return ResourceManager.GetString("strConfigDoorRelay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigFI() As String
            Get
                Return ResourceManager.GetString("strConfigFI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigFO() As String
            Get
                Return ResourceManager.GetString("strConfigFO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigMantrap() As String
            Get
                Return ResourceManager.GetString("strConfigMantrap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigPB() As String
            Get
                Return ResourceManager.GetString("strConfigPB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigReader() As String
            Get
                Return ResourceManager.GetString("strConfigReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigTZ1() As String
            Get
                Return ResourceManager.GetString("strConfigTZ1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigTZ2() As String
            Get
                Return ResourceManager.GetString("strConfigTZ2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigTZ3() As String
            Get
                Return ResourceManager.GetString("strConfigTZ3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigureCodeLenght() As String
            Get
                Return ResourceManager.GetString("strConfigureCodeLenght", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigureDST() As String
            Get
                Return ResourceManager.GetString("strConfigureDST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigureRecycle() As String
            Get
                Return ResourceManager.GetString("strConfigureRecycle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigureSensor() As String
            Get
                Return ResourceManager.GetString("strConfigureSensor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigureUserEventRatio() As String
            Get
                Return ResourceManager.GetString("strConfigureUserEventRatio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConfigWiegand() As String
            Get
                Return ResourceManager.GetString("strConfigWiegand", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDelete() As String
            Get
                Return ResourceManager.GetString("strDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDoorSensor() As String
            Get
                Return ResourceManager.GetString("strDoorSensor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strEgressButton() As String
            Get
                Return ResourceManager.GetString("strEgressButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strError() As String
            Get
                Return ResourceManager.GetString("strError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFreeInput1() As String
            Get
                Return ResourceManager.GetString("strFreeInput1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFreeInput2() As String
            Get
                Return ResourceManager.GetString("strFreeInput2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFreeOutput1() As String
            Get
                Return ResourceManager.GetString("strFreeOutput1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFreeOutput2() As String
            Get
                Return ResourceManager.GetString("strFreeOutput2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strKeysCleared() As String
            Get
                Return ResourceManager.GetString("strKeysCleared", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strNo() As String
            Get
                Return ResourceManager.GetString("strNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strNone() As String
            Get
                Return ResourceManager.GetString("strNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strNoResponse() As String
            Get
                Return ResourceManager.GetString("strNoResponse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strSendID() As String
            Get
                Return ResourceManager.GetString("strSendID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strSites() As String
            Get
                Return ResourceManager.GetString("strSites", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strTimeSet() As String
            Get
                Return ResourceManager.GetString("strTimeSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strToday() As String
            Get
                Return ResourceManager.GetString("strToday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strUserAdded() As String
            Get
                Return ResourceManager.GetString("strUserAdded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strUserDeleteWarning() As String
            Get
                Return ResourceManager.GetString("strUserDeleteWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strYes() As String
            Get
                Return ResourceManager.GetString("strYes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strYesterday() As String
            Get
                Return ResourceManager.GetString("strYesterday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Succes() As String
            Get
                Return ResourceManager.GetString("Succes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema107() As String
            Get
                Return ResourceManager.GetString("Suprema107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema109() As String
            Get
                Return ResourceManager.GetString("Suprema109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema110() As String
            Get
                Return ResourceManager.GetString("Suprema110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema114() As String
            Get
                Return ResourceManager.GetString("Suprema114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema117() As String
            Get
                Return ResourceManager.GetString("Suprema117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema118() As String
            Get
                Return ResourceManager.GetString("Suprema118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema134() As String
            Get
                Return ResourceManager.GetString("Suprema134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema75() As String
            Get
                Return ResourceManager.GetString("Suprema75", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema97() As String
            Get
                Return ResourceManager.GetString("Suprema97", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suprema98() As String
            Get
                Return ResourceManager.GetString("Suprema98", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaAutoResponse48() As String
            Get
                Return ResourceManager.GetString("SupremaAutoResponse48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaAutoResponse49() As String
            Get
                Return ResourceManager.GetString("SupremaAutoResponse49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaAutoResponse50() As String
            Get
                Return ResourceManager.GetString("SupremaAutoResponse50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaAutoResponse51() As String
            Get
                Return ResourceManager.GetString("SupremaAutoResponse51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaDeleteID() As String
            Get
                Return ResourceManager.GetString("SupremaDeleteID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaEnrollMode48() As String
            Get
                Return ResourceManager.GetString("SupremaEnrollMode48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaEnrollMode49() As String
            Get
                Return ResourceManager.GetString("SupremaEnrollMode49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaEnrollMode50() As String
            Get
                Return ResourceManager.GetString("SupremaEnrollMode50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaEnrollMode65() As String
            Get
                Return ResourceManager.GetString("SupremaEnrollMode65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaEnrollMode66() As String
            Get
                Return ResourceManager.GetString("SupremaEnrollMode66", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFastMode48() As String
            Get
                Return ResourceManager.GetString("SupremaFastMode48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFastMode49() As String
            Get
                Return ResourceManager.GetString("SupremaFastMode49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFastMode50() As String
            Get
                Return ResourceManager.GetString("SupremaFastMode50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFastMode51() As String
            Get
                Return ResourceManager.GetString("SupremaFastMode51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFastMode52() As String
            Get
                Return ResourceManager.GetString("SupremaFastMode52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFastMode53() As String
            Get
                Return ResourceManager.GetString("SupremaFastMode53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFastMode54() As String
            Get
                Return ResourceManager.GetString("SupremaFastMode54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFreeScanMode48() As String
            Get
                Return ResourceManager.GetString("SupremaFreeScanMode48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaFreeScanMode49() As String
            Get
                Return ResourceManager.GetString("SupremaFreeScanMode49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaImageFormat48() As String
            Get
                Return ResourceManager.GetString("SupremaImageFormat48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaImageFormat49() As String
            Get
                Return ResourceManager.GetString("SupremaImageFormat49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaImageFormat50() As String
            Get
                Return ResourceManager.GetString("SupremaImageFormat50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaImageQuality48() As String
            Get
                Return ResourceManager.GetString("SupremaImageQuality48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaImageQuality49() As String
            Get
                Return ResourceManager.GetString("SupremaImageQuality49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaImageQuality50() As String
            Get
                Return ResourceManager.GetString("SupremaImageQuality50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaImageQuality51() As String
            Get
                Return ResourceManager.GetString("SupremaImageQuality51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaLightingCondition48() As String
            Get
                Return ResourceManager.GetString("SupremaLightingCondition48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaLightingCondition49() As String
            Get
                Return ResourceManager.GetString("SupremaLightingCondition49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaMatchingRotation49() As String
            Get
                Return ResourceManager.GetString("SupremaMatchingRotation49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaMatchingRotation50() As String
            Get
                Return ResourceManager.GetString("SupremaMatchingRotation50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaMatchingRotation51() As String
            Get
                Return ResourceManager.GetString("SupremaMatchingRotation51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaMatchingRotation52() As String
            Get
                Return ResourceManager.GetString("SupremaMatchingRotation52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaMatchingRotation53() As String
            Get
                Return ResourceManager.GetString("SupremaMatchingRotation53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaMatchingRotation54() As String
            Get
                Return ResourceManager.GetString("SupremaMatchingRotation54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaPassWhenEmptyDB48() As String
            Get
                Return ResourceManager.GetString("SupremaPassWhenEmptyDB48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaPassWhenEmptyDB49() As String
            Get
                Return ResourceManager.GetString("SupremaPassWhenEmptyDB49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaProvisionalEnroll48() As String
            Get
                Return ResourceManager.GetString("SupremaProvisionalEnroll48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaProvisionalEnroll49() As String
            Get
                Return ResourceManager.GetString("SupremaProvisionalEnroll49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponse_239() As String
            Get
                Return ResourceManager.GetString("SupremaResponse_239", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponse_240() As String
            Get
                Return ResourceManager.GetString("SupremaResponse_240", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponse_241() As String
            Get
                Return ResourceManager.GetString("SupremaResponse_241", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponse_242() As String
            Get
                Return ResourceManager.GetString("SupremaResponse_242", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponse_243() As String
            Get
                Return ResourceManager.GetString("SupremaResponse_243", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponse_244() As String
            Get
                Return ResourceManager.GetString("SupremaResponse_244", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponseDelay48() As String
            Get
                Return ResourceManager.GetString("SupremaResponseDelay48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponseDelay49() As String
            Get
                Return ResourceManager.GetString("SupremaResponseDelay49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponseDelay50() As String
            Get
                Return ResourceManager.GetString("SupremaResponseDelay50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaResponseDelay51() As String
            Get
                Return ResourceManager.GetString("SupremaResponseDelay51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaRotateImage48() As String
            Get
                Return ResourceManager.GetString("SupremaRotateImage48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaRotateImage49() As String
            Get
                Return ResourceManager.GetString("SupremaRotateImage49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaScanSuccessMsg48() As String
            Get
                Return ResourceManager.GetString("SupremaScanSuccessMsg48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaScanSuccessMsg49() As String
            Get
                Return ResourceManager.GetString("SupremaScanSuccessMsg49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel48() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel49() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel50() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel51() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel52() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel53() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel54() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel55() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel55", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel64() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel65() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel66() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel66", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel67() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel67", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel68() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel68", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel69() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel69", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel70() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel70", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel80() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel80", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel81() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel81", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSecurityLevel82() As String
            Get
                Return ResourceManager.GetString("SupremaSecurityLevel82", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSendingTemplate() As String
            Get
                Return ResourceManager.GetString("SupremaSendingTemplate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType48() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType49() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType50() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType51() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType52() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType53() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType54() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType55() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType55", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType56() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType56", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType57() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType57", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType58() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType58", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaSensorType60() As String
            Get
                Return ResourceManager.GetString("SupremaSensorType60", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaWatchDog48() As String
            Get
                Return ResourceManager.GetString("SupremaWatchDog48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupremaWatchDog49() As String
            Get
                Return ResourceManager.GetString("SupremaWatchDog49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SystemEvents() As String
            Get
                Return ResourceManager.GetString("SystemEvents", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SystemEventsDeleted() As String
            Get
                Return ResourceManager.GetString("SystemEventsDeleted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SystemReport() As String
            Get
                Return ResourceManager.GetString("SystemReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TA() As String
            Get
                Return ResourceManager.GetString("TA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAAbsenceDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TAAbsenceDepartmentReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAAllUsersAbsenceReport() As String
            Get
                Return ResourceManager.GetString("TAAllUsersAbsenceReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAAllUsersAttendanceReport() As String
            Get
                Return ResourceManager.GetString("TAAllUsersAttendanceReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAAllUsersMasterReport() As String
            Get
                Return ResourceManager.GetString("TAAllUsersMasterReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAAllUsersMasterShiftReport() As String
            Get
                Return ResourceManager.GetString("TAAllUsersMasterShiftReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAAllUsersReport() As String
            Get
                Return ResourceManager.GetString("TAAllUsersReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TACalculationFinished() As String
            Get
                Return ResourceManager.GetString("TACalculationFinished", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TACalculationRejected() As String
            Get
                Return ResourceManager.GetString("TACalculationRejected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TACalculationRequestSent() As String
            Get
                Return ResourceManager.GetString("TACalculationRequestSent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TACalculationStarted() As String
            Get
                Return ResourceManager.GetString("TACalculationStarted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TACalculationWritingData() As String
            Get
                Return ResourceManager.GetString("TACalculationWritingData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TADailyAbsentReport() As String
            Get
                Return ResourceManager.GetString("TADailyAbsentReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TADepartmentReport() As String
            Get
                Return ResourceManager.GetString("TADepartmentReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAFirstLastTitle() As String
            Get
                Return ResourceManager.GetString("TAFirstLastTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAInOutDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TAInOutDepartmentReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAMasterDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TAMasterDepartmentReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAMasterShiftDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TAMasterShiftDepartmentReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAMonthlyAbsencesReport() As String
            Get
                Return ResourceManager.GetString("TAMonthlyAbsencesReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TASingleUserAbsenceReport() As String
            Get
                Return ResourceManager.GetString("TASingleUserAbsenceReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TASingleUserInOutReport() As String
            Get
                Return ResourceManager.GetString("TASingleUserInOutReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TASingleUserMasterReport() As String
            Get
                Return ResourceManager.GetString("TASingleUserMasterReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TASingleUserReport() As String
            Get
                Return ResourceManager.GetString("TASingleUserReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Task() As String
            Get
                Return ResourceManager.GetString("Task", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tasks1() As String
            Get
                Return ResourceManager.GetString("Tasks1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tasks2() As String
            Get
                Return ResourceManager.GetString("Tasks2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tasks3() As String
            Get
                Return ResourceManager.GetString("Tasks3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TASummaryDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TASummaryDepartmentReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TASummaryReport() As String
            Get
                Return ResourceManager.GetString("TASummaryReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAUsersAbsenceReport() As String
            Get
                Return ResourceManager.GetString("TAUsersAbsenceReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAUsersAttendanceReport() As String
            Get
                Return ResourceManager.GetString("TAUsersAttendanceReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAUsersInOutReport() As String
            Get
                Return ResourceManager.GetString("TAUsersInOutReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAUsersMasterReport() As String
            Get
                Return ResourceManager.GetString("TAUsersMasterReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAUsersMasterShiftReport() As String
            Get
                Return ResourceManager.GetString("TAUsersMasterShiftReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAUsersReport() As String
            Get
                Return ResourceManager.GetString("TAUsersReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1() As String
            Get
                Return ResourceManager.GetString("TAWorked1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked10() As String
            Get
                Return ResourceManager.GetString("TAWorked10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1001() As String
            Get
                Return ResourceManager.GetString("TAWorked1001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1002() As String
            Get
                Return ResourceManager.GetString("TAWorked1002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1003() As String
            Get
                Return ResourceManager.GetString("TAWorked1003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1004() As String
            Get
                Return ResourceManager.GetString("TAWorked1004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1005() As String
            Get
                Return ResourceManager.GetString("TAWorked1005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1006() As String
            Get
                Return ResourceManager.GetString("TAWorked1006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1007() As String
            Get
                Return ResourceManager.GetString("TAWorked1007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1008() As String
            Get
                Return ResourceManager.GetString("TAWorked1008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1009() As String
            Get
                Return ResourceManager.GetString("TAWorked1009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked11() As String
            Get
                Return ResourceManager.GetString("TAWorked11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1010() As String
            Get
                Return ResourceManager.GetString("TAWorked1010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1011() As String
            Get
                Return ResourceManager.GetString("TAWorked1011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1012() As String
            Get
                Return ResourceManager.GetString("TAWorked1012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1013() As String
            Get
                Return ResourceManager.GetString("TAWorked1013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1014() As String
            Get
                Return ResourceManager.GetString("TAWorked1014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1015() As String
            Get
                Return ResourceManager.GetString("TAWorked1015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked1016() As String
            Get
                Return ResourceManager.GetString("TAWorked1016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked12() As String
            Get
                Return ResourceManager.GetString("TAWorked12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked13() As String
            Get
                Return ResourceManager.GetString("TAWorked13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked2() As String
            Get
                Return ResourceManager.GetString("TAWorked2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked200() As String
            Get
                Return ResourceManager.GetString("TAWorked200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked2001() As String
            Get
                Return ResourceManager.GetString("TAWorked2001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked2002() As String
            Get
                Return ResourceManager.GetString("TAWorked2002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked2003() As String
            Get
                Return ResourceManager.GetString("TAWorked2003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked2004() As String
            Get
                Return ResourceManager.GetString("TAWorked2004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked201() As String
            Get
                Return ResourceManager.GetString("TAWorked201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked202() As String
            Get
                Return ResourceManager.GetString("TAWorked202", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked203() As String
            Get
                Return ResourceManager.GetString("TAWorked203", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked204() As String
            Get
                Return ResourceManager.GetString("TAWorked204", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TAWorked3() As String
            Get
                Return ResourceManager.GetString("TAWorked3", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
