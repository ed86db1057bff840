' Shows a Crystal report in a web page from values that another page leaves in session state. On
' first load it reads the dataset, selection formula, title, filter text, report type, language
' and company details from session, and sets the thread cultures. It then picks the .rpt file by
' report type, fills named text objects with localized or session text, binds the dataset and
' hands the report to the viewer. When session holds a "NoData" message, that message is shown
' instead, and postbacks only restore the culture.
Imports CrystalDecisions.CrystalReports.Engine

Public Class Report
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Filled from session at the start of each first load and used only within that same request.
    ''' </summary>
    Dim gdsReport As DataSet
    Dim strRecordSelectionFormula As String = ""
    Dim strReportTitle As String = ""
    Dim strRepFilter As String = ""
    Dim strReport As String = ""
    Dim strLanguage As String = ""
    Dim strCompanyDetails As String = ""
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IsPostBack = False Then
            ' CStr of a missing session entry yields an empty string, so only a stored message
            ' skips the report.
            If CStr(Session("NoData")) = "" Then
                ' From here each failing statement is skipped and the page goes on; the last error
                ' left in Err is read once the report file has been loaded.
                On Error Resume Next
                gdsReport = CType(Session("gdsReport"), DataSet)
                strRecordSelectionFormula = Session("strRecordSelectionFormula").ToString
                strReportTitle = Session("strReportTitle").ToString
                strRepFilter = Session("strRepFilter").ToString
                strReport = Session("strReport").ToString
                strLanguage = Session("strLanguage").ToString
                strCompanyDetails = Session("strCompanyDetails").ToString
                ' The specific culture drives date and number formatting; the UI culture decides
                ' which resource strings the lookups below return.
                Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLanguage)
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(strLanguage)
                InitializeCulture()
                Dim strSource As String
                strSource = AppDomain.CurrentDomain.BaseDirectory
                ' Drops the last 11 characters of the application base folder and adds the Reports
                ' folder; for example, a 40-character base path keeps its first 29 characters.
                strSource = Mid(strSource, 1, Len(strSource) - 11) & "Reports\"

                ' A report type not listed here leaves only the folder path, so the load below
                ' fails and its error reaches the label.
                Select Case strReport
                    Case "SingleUserReport"
                        strSource += "crSingleUserEvents.rpt"
                    Case "AllUserReport"
                        strSource += "crAllUserEvents.rpt"
                    Case "AllUserReportDepartment"
                        strSource += "crAllUserEventsDepartment.rpt"
                    Case "UnknownIDReport"
                        strSource += "crUnknownAccess.rpt"
                    ' These four types share one layout; the imeFI text object below gives each
                    ' its own heading.
                    Case "FIReport", "FOReport", "DoorsReport", "HardwareReport"
                        strSource += "crFI.rpt"
                    Case "TAReport"
                        strSource += "crTADetailed.rpt"
                    Case "TAShortReport"
                        strSource += "crTAShort.rpt"
                    Case "AbsentReport"
                        strSource += "crAbsent.rpt"
                    Case "TAEvents"
                        strSource += "crTAEvents.rpt"
                    Case "FirstLastReport"
                        strSource += "crFirstLast.rpt"
                    Case "TAMaster"
                        strSource += "crTAMaster.rpt"
                    Case "TAInOut"
                        strSource += "crTAInOut.rpt"
                    Case "TASummary"
                        strSource += "crTASummary.rpt"
                    Case "TAAttendance"
                        strSource += "crAttendance.rpt"
                    Case "TAAbsences2"
                        strSource += "crAbsent2.rpt"
                    Case "TAMaster2"
                        strSource += "crTAMaster2.rpt"
                End Select
                If IsNothing(strRepFilter) Then strRepFilter = ""
                crSource.Report.FileName = strSource
                crSource.ReportDocument.Load(strSource, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
                ' A report that fails to load says why; with no report type (no login) the page stays empty.
                If Err.Number <> 0 And strReport <> "" Then lblNoData.Text = Err.Description

                ' Holds day-of-month captions for up to 31 columns, with index 0 being the first
                ' day of the range; for other report types the entries stay empty. For example, a
                ' range starting on day 28 of a 31-day month and ending three days later fills
                ' entries 0 to 3 with 28, 29, 30 and 31 and sets 4 to 30 to an empty string.
                Dim ArrDays(31) As String
                Select Case strReport
                    Case "TAReport", "AbsentReport"
                        Dim dDateFrom As Date = CDate(Session("DateFrom"))
                        Dim dDateTo As Date = CDate(Session("DateTo"))
                        For i As Integer = 0 To 30
                            If dDateFrom.AddDays(i) <= dDateTo Then
                                ArrDays(i) = dDateFrom.AddDays(i).Day.ToString
                            Else
                                ArrDays(i) = ""
                            End If
                        Next
                End Select
                For Each ReportTextObject As TextObject In crSource.ReportDocument.ReportDefinition.ReportObjects.OfType(Of TextObject)
                    ' Text objects named rep* or TAWorked* take the resource string of the same
                    ' name in the current UI culture.
                    If ReportTextObject.Name Like "rep*" Or ReportTextObject.Name Like "TAWorked*" Then ReportTextObject.Text = Resources.Resource.ResourceManager.GetString(ReportTextObject.Name)
                    If ReportTextObject.Name = "txtFilter" Then ReportTextObject.Text = strRepFilter
                    If ReportTextObject.Name = "txtReportTitle" Then ReportTextObject.Text = strReportTitle
                    If ReportTextObject.Name = "imeFI" Then
                        Select Case strReport
                            Case "FIReport"
                                ReportTextObject.Text = Resources.Resource.repFI
                            Case "FOReport"
                                ReportTextObject.Text = Resources.Resource.repFO
                            Case "DoorsReport"
                                ReportTextObject.Text = Resources.Resource.repDoor
                            Case "HardwareReport"
                                ReportTextObject.Text = Resources.Resource.repReader
                        End Select
                    End If
                    ' The digits after "Den" select the column: for "Den12", Mid from position 4
                    ' for 2 characters gives "12", so it shows ArrDays(11), the twelfth day.
                    If ReportTextObject.Name Like "Den*" Then ReportTextObject.Text = ArrDays(CInt(Mid(ReportTextObject.Name, 4, ReportTextObject.Name.Length - 3)) - 1)
                    If ReportTextObject.Name = "txtCompanyDetails" Then ReportTextObject.Text = strCompanyDetails
                Next

                gdsReport = CType(Session("gdsReport"), DataSet)
                crSource.ReportDocument.SetDataSource(gdsReport)
                ' The formula is applied after the data source, so it filters the rows of the
                ' session dataset.
                crSource.ReportDocument.RecordSelectionFormula = strRecordSelectionFormula
                crViewer.ReportSource = crSource
                crViewer.DataBind()
                crViewer.RefreshReport()
            Else
                lblNoData.Text = CStr(Session("NoData"))
            End If
        Else
            ' Postbacks skip report setup and only reapply the saved language, so the request runs
            ' under the same cultures as the first load.
            strLanguage = CStr(Session("strLanguage"))
            Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLanguage)
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(strLanguage)
        End If
    End Sub

End Class
