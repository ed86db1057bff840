Option Strict On
Option Explicit On


Namespace Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.Application.StronglyTypedResourceProxyBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Resource
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources.Resource", Global.System.Reflection.Assembly.Load("App_GlobalResources"))
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property AbsentShort() As String
            Get
                Return ResourceManager.GetString("AbsentShort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Access() As String
            Get
                Return ResourceManager.GetString("Access", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AccessAttendanceReport() As String
            Get
                Return ResourceManager.GetString("AccessAttendanceReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AdditionalFilter() As String
            Get
                Return ResourceManager.GetString("AdditionalFilter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AllDepartments() As String
            Get
                Return ResourceManager.GetString("AllDepartments", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AllUsers() As String
            Get
                Return ResourceManager.GetString("AllUsers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AllUsersReport() As String
            Get
                Return ResourceManager.GetString("AllUsersReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Areas() As String
            Get
                Return ResourceManager.GetString("Areas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AtArea() As String
            Get
                Return ResourceManager.GetString("AtArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AtDoor() As String
            Get
                Return ResourceManager.GetString("AtDoor", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AtReader() As String
            Get
                Return ResourceManager.GetString("AtReader", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AtSite() As String
            Get
                Return ResourceManager.GetString("AtSite", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BasicFilter() As String
            Get
                Return ResourceManager.GetString("BasicFilter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Controller() As String
            Get
                Return ResourceManager.GetString("Controller", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property D7() As String
            Get
                Return ResourceManager.GetString("D7", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property D8() As String
            Get
                Return ResourceManager.GetString("D8", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Days() As String
            Get
                Return ResourceManager.GetString("Days", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Department() As String
            Get
                Return ResourceManager.GetString("Department", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DepartmentReport() As String
            Get
                Return ResourceManager.GetString("DepartmentReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DoorReport() As String
            Get
                Return ResourceManager.GetString("DoorReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Doors() As String
            Get
                Return ResourceManager.GetString("Doors", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EachDay() As String
            Get
                Return ResourceManager.GetString("EachDay", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FIReport() As String
            Get
                Return ResourceManager.GetString("FIReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FirstLast() As String
            Get
                Return ResourceManager.GetString("FirstLast", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FOReport() As String
            Get
                Return ResourceManager.GetString("FOReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property HalfDayShort() As String
            Get
                Return ResourceManager.GetString("HalfDayShort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Hardware() As String
            Get
                Return ResourceManager.GetString("Hardware", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property HardwareReport() As String
            Get
                Return ResourceManager.GetString("HardwareReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property HardwareReports() As String
            Get
                Return ResourceManager.GetString("HardwareReports", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Holiday() As String
            Get
                Return ResourceManager.GetString("Holiday", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Inputs() As String
            Get
                Return ResourceManager.GetString("Inputs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Login() As String
            Get
                Return ResourceManager.GetString("Login", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Master() As String
            Get
                Return ResourceManager.GetString("Master", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoData() As String
            Get
                Return ResourceManager.GetString("NoData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Outputs() As String
            Get
                Return ResourceManager.GetString("Outputs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Password() As String
            Get
                Return ResourceManager.GetString("Password", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Period() As String
            Get
                Return ResourceManager.GetString("Period", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PresentShort() As String
            Get
                Return ResourceManager.GetString("PresentShort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Readers() As String
            Get
                Return ResourceManager.GetString("Readers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repAbsent() As String
            Get
                Return ResourceManager.GetString("repAbsent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repCard() As String
            Get
                Return ResourceManager.GetString("repCard", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repCode() As String
            Get
                Return ResourceManager.GetString("repCode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repController() As String
            Get
                Return ResourceManager.GetString("repController", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repDate() As String
            Get
                Return ResourceManager.GetString("repDate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repDay() As String
            Get
                Return ResourceManager.GetString("repDay", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repDaylyTotal() As String
            Get
                Return ResourceManager.GetString("repDaylyTotal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repDaysAbsent() As String
            Get
                Return ResourceManager.GetString("repDaysAbsent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repDaysPresent() As String
            Get
                Return ResourceManager.GetString("repDaysPresent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repDepartment() As String
            Get
                Return ResourceManager.GetString("repDepartment", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repDoor() As String
            Get
                Return ResourceManager.GetString("repDoor", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repEarlyArrival() As String
            Get
                Return ResourceManager.GetString("repEarlyArrival", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repEarlyDeparture() As String
            Get
                Return ResourceManager.GetString("repEarlyDeparture", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repEarlyDepartures() As String
            Get
                Return ResourceManager.GetString("repEarlyDepartures", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RepeatDaily() As String
            Get
                Return ResourceManager.GetString("RepeatDaily", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repEffectiveWork() As String
            Get
                Return ResourceManager.GetString("repEffectiveWork", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repEmpID() As String
            Get
                Return ResourceManager.GetString("repEmpID", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repEvent() As String
            Get
                Return ResourceManager.GetString("repEvent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repFI() As String
            Get
                Return ResourceManager.GetString("repFI", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repFinger() As String
            Get
                Return ResourceManager.GetString("repFinger", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repFO() As String
            Get
                Return ResourceManager.GetString("repFO", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repFrom() As String
            Get
                Return ResourceManager.GetString("repFrom", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repHalfDay() As String
            Get
                Return ResourceManager.GetString("repHalfDay", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repHalfDays() As String
            Get
                Return ResourceManager.GetString("repHalfDays", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repID() As String
            Get
                Return ResourceManager.GetString("repID", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repInDate() As String
            Get
                Return ResourceManager.GetString("repInDate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repInTime() As String
            Get
                Return ResourceManager.GetString("repInTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repInTime1() As String
            Get
                Return ResourceManager.GetString("repInTime1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repJobTitle() As String
            Get
                Return ResourceManager.GetString("repJobTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repLateArrival() As String
            Get
                Return ResourceManager.GetString("repLateArrival", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repLateArrivals() As String
            Get
                Return ResourceManager.GetString("repLateArrivals", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repLateDeparture() As String
            Get
                Return ResourceManager.GetString("repLateDeparture", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repLateMark() As String
            Get
                Return ResourceManager.GetString("repLateMark", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repLateWorking() As String
            Get
                Return ResourceManager.GetString("repLateWorking", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repName() As String
            Get
                Return ResourceManager.GetString("repName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repOutDate() As String
            Get
                Return ResourceManager.GetString("repOutDate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repOutTime() As String
            Get
                Return ResourceManager.GetString("repOutTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repOutTime1() As String
            Get
                Return ResourceManager.GetString("repOutTime1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repPageNumber() As String
            Get
                Return ResourceManager.GetString("repPageNumber", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repPoslednaRegistracija() As String
            Get
                Return ResourceManager.GetString("repPoslednaRegistracija", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repPrintDate() As String
            Get
                Return ResourceManager.GetString("repPrintDate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repPrvaRegistracija() As String
            Get
                Return ResourceManager.GetString("repPrvaRegistracija", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repRazlika() As String
            Get
                Return ResourceManager.GetString("repRazlika", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repReader() As String
            Get
                Return ResourceManager.GetString("repReader", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repReason() As String
            Get
                Return ResourceManager.GetString("repReason", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repRecordNumber() As String
            Get
                Return ResourceManager.GetString("repRecordNumber", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repRemote() As String
            Get
                Return ResourceManager.GetString("repRemote", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repSchTimeIn() As String
            Get
                Return ResourceManager.GetString("repSchTimeIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repSchTimeOut() As String
            Get
                Return ResourceManager.GetString("repSchTimeOut", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repStatus() As String
            Get
                Return ResourceManager.GetString("repStatus", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTag() As String
            Get
                Return ResourceManager.GetString("repTag", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTime() As String
            Get
                Return ResourceManager.GetString("repTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTo() As String
            Get
                Return ResourceManager.GetString("repTo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotal() As String
            Get
                Return ResourceManager.GetString("repTotal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalBreak() As String
            Get
                Return ResourceManager.GetString("repTotalBreak", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalDays() As String
            Get
                Return ResourceManager.GetString("repTotalDays", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalEvents() As String
            Get
                Return ResourceManager.GetString("repTotalEvents", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalEvents1() As String
            Get
                Return ResourceManager.GetString("repTotalEvents1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalFullDays() As String
            Get
                Return ResourceManager.GetString("repTotalFullDays", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalHalfDays() As String
            Get
                Return ResourceManager.GetString("repTotalHalfDays", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalOnly() As String
            Get
                Return ResourceManager.GetString("repTotalOnly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalUsers() As String
            Get
                Return ResourceManager.GetString("repTotalUsers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalUsers1() As String
            Get
                Return ResourceManager.GetString("repTotalUsers1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repTotalWork() As String
            Get
                Return ResourceManager.GetString("repTotalWork", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repUser() As String
            Get
                Return ResourceManager.GetString("repUser", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repWeeklyOff() As String
            Get
                Return ResourceManager.GetString("repWeeklyOff", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property repWorkgroup() As String
            Get
                Return ResourceManager.GetString("repWorkgroup", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectDays() As String
            Get
                Return ResourceManager.GetString("SelectDays", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectHours() As String
            Get
                Return ResourceManager.GetString("SelectHours", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectMonth() As String
            Get
                Return ResourceManager.GetString("SelectMonth", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SingleUserReport() As String
            Get
                Return ResourceManager.GetString("SingleUserReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Sites() As String
            Get
                Return ResourceManager.GetString("Sites", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TA() As String
            Get
                Return ResourceManager.GetString("TA", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAAllUsersMasterReport() As String
            Get
                Return ResourceManager.GetString("TAAllUsersMasterReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAAllUsersReport() As String
            Get
                Return ResourceManager.GetString("TAAllUsersReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAAttendance() As String
            Get
                Return ResourceManager.GetString("TAAttendance", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TADaily() As String
            Get
                Return ResourceManager.GetString("TADaily", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TADailyAbsentReport() As String
            Get
                Return ResourceManager.GetString("TADailyAbsentReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TADepartmentReport() As String
            Get
                Return ResourceManager.GetString("TADepartmentReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TADetail() As String
            Get
                Return ResourceManager.GetString("TADetail", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TADetail2() As String
            Get
                Return ResourceManager.GetString("TADetail2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAEvents() As String
            Get
                Return ResourceManager.GetString("TAEvents", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAEventsManual() As String
            Get
                Return ResourceManager.GetString("TAEventsManual", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAFilter() As String
            Get
                Return ResourceManager.GetString("TAFilter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAFirstLastTitle() As String
            Get
                Return ResourceManager.GetString("TAFirstLastTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAInOut() As String
            Get
                Return ResourceManager.GetString("TAInOut", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAInOutDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TAInOutDepartmentReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAMasterDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TAMasterDepartmentReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAMonthlyAbsencesReport() As String
            Get
                Return ResourceManager.GetString("TAMonthlyAbsencesReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAShort() As String
            Get
                Return ResourceManager.GetString("TAShort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAShort2() As String
            Get
                Return ResourceManager.GetString("TAShort2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TASingleUserInOutReport() As String
            Get
                Return ResourceManager.GetString("TASingleUserInOutReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TASingleUserMasterReport() As String
            Get
                Return ResourceManager.GetString("TASingleUserMasterReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TASingleUserReport() As String
            Get
                Return ResourceManager.GetString("TASingleUserReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TASummary() As String
            Get
                Return ResourceManager.GetString("TASummary", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TASummaryDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TASummaryDepartmentReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TASummaryReport() As String
            Get
                Return ResourceManager.GetString("TASummaryReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAUsersInOutReport() As String
            Get
                Return ResourceManager.GetString("TAUsersInOutReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1() As String
            Get
                Return ResourceManager.GetString("TAWorked1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked10() As String
            Get
                Return ResourceManager.GetString("TAWorked10", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1001() As String
            Get
                Return ResourceManager.GetString("TAWorked1001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1002() As String
            Get
                Return ResourceManager.GetString("TAWorked1002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1003() As String
            Get
                Return ResourceManager.GetString("TAWorked1003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1004() As String
            Get
                Return ResourceManager.GetString("TAWorked1004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1005() As String
            Get
                Return ResourceManager.GetString("TAWorked1005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1006() As String
            Get
                Return ResourceManager.GetString("TAWorked1006", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1007() As String
            Get
                Return ResourceManager.GetString("TAWorked1007", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1008() As String
            Get
                Return ResourceManager.GetString("TAWorked1008", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1009() As String
            Get
                Return ResourceManager.GetString("TAWorked1009", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1010() As String
            Get
                Return ResourceManager.GetString("TAWorked1010", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1011() As String
            Get
                Return ResourceManager.GetString("TAWorked1011", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1012() As String
            Get
                Return ResourceManager.GetString("TAWorked1012", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1013() As String
            Get
                Return ResourceManager.GetString("TAWorked1013", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1014() As String
            Get
                Return ResourceManager.GetString("TAWorked1014", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1015() As String
            Get
                Return ResourceManager.GetString("TAWorked1015", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked1016() As String
            Get
                Return ResourceManager.GetString("TAWorked1016", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked11() As String
            Get
                Return ResourceManager.GetString("TAWorked11", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked12() As String
            Get
                Return ResourceManager.GetString("TAWorked12", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked13() As String
            Get
                Return ResourceManager.GetString("TAWorked13", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked2() As String
            Get
                Return ResourceManager.GetString("TAWorked2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked2001() As String
            Get
                Return ResourceManager.GetString("TAWorked2001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked2002() As String
            Get
                Return ResourceManager.GetString("TAWorked2002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked2003() As String
            Get
                Return ResourceManager.GetString("TAWorked2003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked2004() As String
            Get
                Return ResourceManager.GetString("TAWorked2004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked3() As String
            Get
                Return ResourceManager.GetString("TAWorked3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked32() As String
            Get
                Return ResourceManager.GetString("TAWorked32", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked33() As String
            Get
                Return ResourceManager.GetString("TAWorked33", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked34() As String
            Get
                Return ResourceManager.GetString("TAWorked34", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked35() As String
            Get
                Return ResourceManager.GetString("TAWorked35", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked36() As String
            Get
                Return ResourceManager.GetString("TAWorked36", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked4() As String
            Get
                Return ResourceManager.GetString("TAWorked4", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked5() As String
            Get
                Return ResourceManager.GetString("TAWorked5", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked6() As String
            Get
                Return ResourceManager.GetString("TAWorked6", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked7() As String
            Get
                Return ResourceManager.GetString("TAWorked7", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked8() As String
            Get
                Return ResourceManager.GetString("TAWorked8", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TAWorked9() As String
            Get
                Return ResourceManager.GetString("TAWorked9", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TimeFilter() As String
            Get
                Return ResourceManager.GetString("TimeFilter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnknownID() As String
            Get
                Return ResourceManager.GetString("UnknownID", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnknownIDReport() As String
            Get
                Return ResourceManager.GetString("UnknownIDReport", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property User() As String
            Get
                Return ResourceManager.GetString("User", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WD1() As String
            Get
                Return ResourceManager.GetString("WD1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property WD5() As String
            Get
                Return ResourceManager.GetString("WD5", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
