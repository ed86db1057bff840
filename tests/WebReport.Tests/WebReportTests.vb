Imports System.IO
Imports System.Net
Imports Xunit

''' <summary>The web report's jobs, run in a browser session against the hosted pages.</summary>
Public Class WebReportTests
    Implements IClassFixture(Of WebReportSite)

    ''' <summary>
    ''' One fixture instance is shared by every test of the class, so a test that changes its
    ''' databases or folders puts them back in a Finally block.
    ''' </summary>
    Private ReadOnly site As WebReportSite

    Public Sub New(ByVal site As WebReportSite)
        Me.site = site
    End Sub

    ''' <summary>The filter page's fields as a browser posts them: user Ana, reader Main entrance, 1 to 15 December.</summary>
    Private Shared ReadOnly arrFilter() As String = {"ddlLanguage=1", "listUsers=1", "listDepartment=1", "tabBasic=0", "TabContainer1=0",
        "tcTAFilter=0", "ddlReaders=3", "ddlDoors=1", "ddlAreas=1", "txtCalendarFrom=12/1/2026", "txtCalendarTo=12/15/2026",
        "txtFromHour=00:00", "txtToHour=23:59"}

    ''' <summary>
    ''' Each test gets its own browser session logged in as the operator, so no cookies or page
    ''' state carry over from another test.
    ''' </summary>
    Private Function fnOperator() As Browser
        Dim browser As New Browser(site)
        browser.fnLogin("Admin", "admin")
        Return browser
    End Function

    ''' <summary>Clicks a link of a fresh filter page with the fields given over the defaults.</summary>
    Private Shared Function fnReport(ByVal browser As Browser, ByVal strLink As String, ParamArray arrFields() As String) As String
        ' Loads the filter page first, so the post that follows answers a page freshly served in
        ' this session.
        browser.fnGet("UserEvents.aspx")
        ' Keeps each default whose field name, the text before the first '=', is not given again;
        ' passing "tabBasic=1" drops "tabBasic=0" and keeps the other twelve defaults, so a given
        ' field is never posted twice.
        Dim lstFields As List(Of String) = arrFilter.Where(Function(f) Not arrFields.Any(Function(x) x.Split("="c)(0) = f.Split("="c)(0))).ToList()
        lstFields.AddRange(arrFields)
        ' The link to click goes last as __EVENTTARGET, the field an ASP.NET postback uses to name
        ' the control that raised it.
        lstFields.Add("__EVENTTARGET=" & strLink)
        Return browser.fnPost("UserEvents.aspx", lstFields.ToArray())
    End Function

    <Fact>
    Public Sub LoginTakesOperatorsWithTheWebRightAndUsersOnlyWhenAllowed()
        Dim browser As New Browser(site)
        browser.fnLogin("Admin", "admin")
        ' A good login lands on the filter page, and the operator's user list holds users other
        ' than the one logged in.
        Assert.Equal("/UserEvents.aspx", browser.strUrl)
        Assert.Contains(">Bojan Ristov</option>", browser.strPage)

        ' A new session each time, so an earlier login cannot make a refused one look successful.
        browser = New Browser(site)
        ' While web access for users is off, these three are all refused: a wrong operator
        ' password, the WebServer account and a plain user.
        Assert.Contains("Your login attempt was not successful", browser.fnLogin("Admin", "wrong"))
        Assert.Contains("Your login attempt was not successful", New Browser(site).fnLogin("WebServer", "webserver"))
        Assert.Contains("Your login attempt was not successful", New Browser(site).fnLogin("Ana Petrova", "pw1"))

        ' Turns user web access on in the system database; the Finally block below turns it off
        ' again, because later tests on the same fixture expect it off.
        site.subExecute("NSistem.accdb", "UPDATE Sistem SET Value1 = 'True' WHERE Parameter = 'WebAccessForUsers'")
        Try
            browser = New Browser(site)
            browser.fnLogin("Ana Petrova", "pw1")
            Assert.Equal("/UserEvents.aspx", browser.strUrl)
            ' A user who logs in sees only their own entry, not the other users in the list.
            Assert.DoesNotContain("Bojan Ristov", browser.strPage)
            Assert.Contains("Your login attempt was not successful", New Browser(site).fnLogin("Ana Petrova", "pw2"))
        Finally
            site.subExecute("NSistem.accdb", "UPDATE Sistem SET Value1 = 'False' WHERE Parameter = 'WebAccessForUsers'")
        End Try

        ' With the system database moved aside, even the root page reports the path as invalid.
        ' The Finally block moves the file back whatever the assert does.
        Dim strSistem As String = Path.Combine(site.strDatabase, "NSistem.accdb")
        File.Move(strSistem, strSistem & ".away")
        Try
            Assert.Contains("Invalid Database Path!", New Browser(site).fnGet(""))
        Finally
            File.Move(strSistem & ".away", strSistem)
        End Try
    End Sub

    <Fact>
    Public Sub EveryReportLinkShowsItsReport()
        Dim browser As Browser = fnOperator()
        Dim arrCases(,) As String = {
            {"lbAccessBasicFilter", "", "Single user report: Ana Petrova"},
            {"lbAccessBasicFilter", "chkAllUsers=on", "All users report"},
            {"lbAccessBasicFilter", "chkUnknownID=on", "Unknown IDs report"},
            {"lbAccessBasicFilter", "tabBasic=1", "Department report: Office"},
            {"lbAccessBasicFilter", "chkUseAccFilter=on", "At reader Main entrance"},
            {"lbAccessBasicFilter", "chkUseAccFilter=on|TabContainer1=1", "At door Front door"},
            {"lbAccessBasicFilter", "chkUseAccFilter=on|TabContainer1=2", "At area Building"},
            {"lbTADetail", "", "T&A single user report: Ana Petrova"},
            {"lbTAShort", "", "T&A single user report: Ana Petrova"},
            {"lbTAEvents", "chkTAFilter=on|cblTAEvents$0=1001", "Event: Shift start"},
            {"lbTAEventsManual", "chkAllUsers=on", "All users report"},
            {"lbTAMonthly", "", "T&A monthly absences report: Ana Petrova"},
            {"lbFirstLast", "", "First and last registration: Ana Petrova"},
            {"lbMaster", "", "T&A single user master report: Ana Petrova"},
            {"lblInOut", "tabBasic=1", "T&A in out department report: Office"},
            {"lblSummary", "", "T&A summary report: Ana Petrova"},
            {"lblAttendance", "chkAllUsers=on", "T&A all users report"},
            {"lblAbsences2", "tabBasic=1", "T&A department report: Office"},
            {"lblMaster2", "", "T&A single user report: Ana Petrova"}}
        ' Each row holds the link, its field overrides joined by '|', and a text the report must
        ' show. RemoveEmptyEntries turns an empty override column into no overrides at all.
        For i As Integer = 0 To arrCases.GetUpperBound(0)
            Dim strPage As String = fnReport(browser, arrCases(i, 0), arrCases(i, 1).Split({"|"c}, StringSplitOptions.RemoveEmptyEntries))
            ' The failure message names the case and the URL reached, so a page that did not
            ' redirect to the report shows where it ended.
            Assert.True(browser.strUrl = "/Report.aspx" AndAlso strPage.Contains(arrCases(i, 2)), arrCases(i, 0) & " " & arrCases(i, 1) & ": " & browser.strUrl)
        Next
        ' The access reports list the events found: Ana's two at the chosen reader and door.
        Assert.Contains("07:55", fnReport(browser, "lbAccessBasicFilter", "chkUseAccFilter=on", "TabContainer1=1"))
        ' Only access events (30 to 71) are listed: Ana's controller event at the reader is not.
        Assert.DoesNotContain("12:40", fnReport(browser, "lbAccessBasicFilter", "chkUseAccFilter=on"))
        ' A report whose file is missing says so instead of showing an empty page.
        Directory.Move(Path.Combine(site.strRoot, "Reports"), Path.Combine(site.strRoot, "Reports.away"))
        Try
            ' With the Reports folder moved aside, the page names the report file it could not
            ' find. The folder is restored in Finally.
            Assert.Contains("crSingleUserEvents.rpt", fnReport(browser, "lbAccessBasicFilter"))
        Finally
            Directory.Move(Path.Combine(site.strRoot, "Reports.away"), Path.Combine(site.strRoot, "Reports"))
        End Try
    End Sub

    <Fact>
    Public Sub DepartmentReportsListOnlyThatDepartmentsRows()
        Dim browser As Browser = fnOperator()
        ' The events are read for every user; the report keeps those of the department's users (Ana, Office).
        Dim strPage As String = fnReport(browser, "lbAccessBasicFilter", "tabBasic=1")
        Assert.Contains("07:55", strPage)
        ' Neither the other user nor the other department appears, although the events were read
        ' for everyone.
        Assert.DoesNotContain("Bojan Ristov", strPage)
        Assert.DoesNotContain("Factory", strPage)
        ' listDepartment=2 picks the Factory department; Ana, who belongs to Office, must then be
        ' absent.
        strPage = fnReport(browser, "lblSummary", "tabBasic=1", "listDepartment=2")
        Assert.Contains("T&A summary department report: Factory", strPage)
        Assert.DoesNotContain("Ana Petrova", strPage)
    End Sub

    <Fact>
    Public Sub FirstLastAndInOutReportsListTheirRows()
        Dim browser As Browser = fnOperator()
        ' Ana's first and last registration of the 3rd, then her in and out times with the minutes worked.
        Dim strPage As String = fnReport(browser, "lbFirstLast")
        Assert.True(strPage.Contains("07:55") AndAlso strPage.Contains("16:05"), strPage)
        strPage = fnReport(browser, "lblInOut")
        ' 490 is the minutes from 07:55 to 16:05, which is 8 h 10 min, or 8 × 60 + 10.
        Assert.True(strPage.Contains("16:05") AndAlso strPage.Contains("490"), strPage)
    End Sub

    <Fact>
    Public Sub DatesAndDailyHoursFilterTheEvents()
        Dim browser As Browser = fnOperator()
        ' The last day counts whole: the 16:05 event on the 3rd is in a period ending on the 3rd.
        Dim strPage As String = fnReport(browser, "lbAccessBasicFilter", "txtCalendarTo=12/3/2026")
        Assert.Contains("07:55", strPage)
        Assert.Contains("16:05", strPage)
        ' With the period ending on the 2nd, nothing from the 3rd is left.
        Assert.DoesNotContain("07:55", fnReport(browser, "lbAccessBasicFilter", "txtCalendarTo=12/2/2026"))
        ' Each day between the hours.
        strPage = fnReport(browser, "lbAccessBasicFilter", "checkRepeatDaily=on", "txtFromHour=07:00", "txtToHour=08:00")
        Assert.Contains("07:55", strPage)
        Assert.DoesNotContain("16:05", strPage)
        ' A window across midnight keeps the night events of the user asked for, and only of that user.
        strPage = fnReport(browser, "lbAccessBasicFilter", "chkAllUsers=on", "checkRepeatDaily=on", "txtFromHour=22:00", "txtToHour=06:00")
        Assert.Contains("22:30", strPage)
        Assert.DoesNotContain("07:55", strPage)
        ' Without chkAllUsers the report is Ana's alone, so the night events of other users at
        ' 03:10 and 22:30 must not appear.
        strPage = fnReport(browser, "lbAccessBasicFilter", "checkRepeatDaily=on", "txtFromHour=22:00", "txtToHour=06:00")
        Assert.DoesNotContain("03:10", strPage)
        Assert.DoesNotContain("22:30", strPage)
    End Sub

    <Fact>
    Public Sub MonthFilesOfThePeriodAreReadAndMadeWhereMissing()
        Dim browser As Browser = fnOperator()
        ' The period crosses two month boundaries and the year end, November to January.
        Dim strPage As String = fnReport(browser, "lbAccessBasicFilter", "chkAllUsers=on", "txtCalendarFrom=11/20/2026", "txtCalendarTo=1/5/2027")
        Assert.Contains("22:30", strPage)
        Assert.Contains("08:10", strPage)
        ' The check compares positions in the page, so it tests the order of the rows and not only
        ' that both are there.
        Assert.True(strPage.IndexOf("22:30") < strPage.IndexOf("08:10"))
        ' The November month file exists after the report has run.
        Assert.True(File.Exists(Path.Combine(site.strDatabase, "2026 11.accdb")))
    End Sub

    <Fact>
    Public Sub LanguageChangeRelabelsThePageAndItsReports()
        Dim browser As Browser = fnOperator()
        Assert.Contains("src=""Images/en.png""", browser.strPage)
        ' Posts the defaults with ddlLanguage changed to 6 and the drop-down itself as the event
        ' target, as a browser does when the selection changes.
        browser.fnPost("UserEvents.aspx", arrFilter.Where(Function(f) Not f.StartsWith("ddlLanguage=")).Concat({"ddlLanguage=6", "__EVENTTARGET=ddlLanguage"}).ToArray())
        Assert.Contains("src=""Images/de.png""", browser.strPage)
        ' The report post must send ddlLanguage=6 again, because the defaults in fnReport would
        ' otherwise switch back to 1.
        Dim strPage As String = fnReport(browser, "lbAccessBasicFilter", "ddlLanguage=6")
        Assert.Contains("Dezember", strPage)
        ' the event names in that language's column (the English text where there is no other)
        Assert.Contains("Door opened with ID", strPage)
    End Sub

    ''' <summary>The short T&amp;A report heads each code's column with the code's text, as the filter page's periods name them, and names the day kind.</summary>
    <Fact>
    Public Sub TAShortReportHeadsEachCodeWithItsText()
        Dim browser As Browser = fnOperator()
        ' Reads the period check boxes' labels from the filter page, sorted by their numeric
        ' value, to get the expected column texts in order.
        Dim listPeriods = Text.RegularExpressions.Regex.Matches(browser.fnGet("UserEvents.aspx"), "value=""(\d+)"" /><label for=""cblPeriods_\d+"">([^<]*)<").Cast(Of Text.RegularExpressions.Match).OrderBy(Function(m) CInt(m.Groups(1).Value)).Select(Function(m) m.Groups(2).Value)
        Dim strPage As String = fnReport(browser, "lbTAShort")
        Dim listHeaders = Text.RegularExpressions.Regex.Matches(strPage, "<th>([^<]*)</th>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value)
        ' The header row must be exactly User, Day, then each period text in that same order, with
        ' nothing in between and nothing extra.
        Assert.Equal({"User", "Day"}.Concat(listPeriods), listHeaders)
        ' Ana's row names the day kind and has 490 in the first code's column, the same minutes
        ' the in-out report shows.
        Assert.Contains("<td>Ana Petrova</td><td>Working day</td><td>490</td>", strPage)
    End Sub

    <Fact>
    Public Sub LoadTablesServiceReturnsTheTables()
        ' A hand-built SOAP 1.1 request to the GetDataSet operation, with the header and envelope
        ' that operation expects.
        Dim request As HttpWebRequest = CType(WebRequest.Create(site.strBaseUrl & "LoadTables.asmx"), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "text/xml; charset=utf-8"
        request.Headers.Add("SOAPAction", """http://tempuri.org/GetDataSet""")
        ' A 180000 ms timeout, which is three minutes, to allow for the whole data set being
        ' loaded and sent back.
        request.Timeout = 180000
        Dim arrBody() As Byte = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><GetDataSet xmlns=""http://tempuri.org/"" /></soap:Body></soap:Envelope>")
        Using stream As Stream = request.GetRequestStream()
            stream.Write(arrBody, 0, arrBody.Length)
        End Using
        Dim strAnswer As String
        Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
            strAnswer = reader.ReadToEnd()
        End Using
        ' A dtError table would mean the service caught a failure. The other checks show that the
        ' user, system and T&A event tables came back as a DataSet diffgram.
        Assert.DoesNotContain("dtError", strAnswer)
        Assert.Contains("<Name>Bojan Ristov</Name>", strAnswer)
        Assert.Contains("<Parameter>WebAccessForUsers</Parameter>", strAnswer)
        Assert.Contains("<TAEvents diffgr:id=", strAnswer)
    End Sub

End Class
