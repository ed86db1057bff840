Imports System.IO
Imports Xunit

''' <summary>Runs the web report's LoadTables service in a domain whose base is the web report's bin folder.</summary>
Public Class WebTablesProbe
    Inherits MarshalByRefObject

    Public Function GetDataSet() As DataSet
        Return New Web_report.LoadTables().GetDataSet()
    End Function
End Class

''' <summary>The web report in SQL mode: its tables come from the SQL database.</summary>
Public Class WebReportSqlTests

    <Fact>
    Public Sub LoadTables_SqlMode_ReadsTheSqlDatabase()
        Using sql As New StandIn
            sql.Query("NSistem", "INSERT INTO Department (Name) VALUES ('Office')")
            Dim strRoot As String = Path.Combine(sql.DataFolder, "site")
            Dim strBin As String = Path.Combine(strRoot, "Web report", "bin")
            Dim strDb As String = Path.Combine(strRoot, "Database")
            Directory.CreateDirectory(strBin)
            Directory.CreateDirectory(strDb)
            Dim strBlank As String = Path.Combine(StandIn.RepoFolder(), "out", "Blank Database")
            For Each strName In {"NSistem.accdb", "NEvents.accdb"}
                File.Copy(Path.Combine(strBlank, strName), Path.Combine(strDb, strName))
            Next
            sql.subSqlModeIn(Path.Combine(strDb, "NSistem.accdb"))
            Dim strTests As String = Path.GetDirectoryName(GetType(WebTablesProbe).Assembly.Location)
            For Each strName In {"Web_report.dll", "SqlServer.Tests.dll"}
                File.Copy(Path.Combine(strTests, strName), Path.Combine(strBin, strName))
            Next
            File.WriteAllText(Path.Combine(strBin, "dbpath.txt"), strDb & vbCrLf)

            ' The domain stays loaded until the run ends: Mono can abort the whole process when a domain is unloaded
            ' while a thread-pool thread of it is still winding down.
            Dim domWeb As AppDomain = AppDomain.CreateDomain("Web report", Nothing, New AppDomainSetup With {.ApplicationBase = strBin & Path.DirectorySeparatorChar})
            Dim probe = CType(domWeb.CreateInstanceFromAndUnwrap(Path.Combine(strBin, "SqlServer.Tests.dll"), GetType(WebTablesProbe).FullName), WebTablesProbe)
            Dim ds As DataSet = probe.GetDataSet()
            Assert.True(ds.Tables.Contains("Department"), "no Department table")
            Assert.Equal({"Office"}, ds.Tables("Department").Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString))
            Assert.Contains("Admin", ds.Tables("Operators").Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString))
        End Using
    End Sub

    ''' <summary>The hosted web report, its Sistem saying SQL, logs the operator in and shows an access report read from the SQL database.</summary>
    <Fact>
    Public Sub HostedWebReport_SqlMode_LogsInAndShowsAReport()
        Using sql As New StandIn, site As New WebReportSite
            For Each strSql In {"INSERT INTO Department (RedBr, Name) VALUES (1, 'Office')", "INSERT INTO Users (RedBr, Name, Department, Workgroup) VALUES (1, 'Ana Petrova', 1, 1)",
                                "INSERT INTO Readers (RedBr, Name, AreaEnter, AreaExit) VALUES (3, 'Main entrance', 1, 0)", "INSERT INTO Doors (RedBr, Name) VALUES (1, 'Front door')", "INSERT INTO Areas (RedBr, Name) VALUES (1, 'Building')"}
                sql.Query("NSistem", strSql)
            Next
            sql.Query("NSistem", "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, TAEvent, ID, Vrata) VALUES (@p0, 30, 1, 3, 1001, 1234, 1)", Now.ToString("yyyy-MM-dd") & " 07:55:00")
            sql.subSqlModeIn(Path.Combine(site.strDatabase, "NSistem.accdb"))
            Dim browser As New Browser(site)
            browser.fnLogin("Admin", "admin")
            Assert.Equal("/UserEvents.aspx", browser.strUrl)
            Dim strDan As String = Now.ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture)
            Dim strPage As String = browser.fnPost("UserEvents.aspx", "ddlLanguage=1", "listUsers=1", "listDepartment=1", "tabBasic=0", "TabContainer1=0", "tcTAFilter=0", "ddlReaders=3", "ddlDoors=1", "ddlAreas=1",
                                                   "txtCalendarFrom=" & strDan, "txtCalendarTo=" & strDan, "txtFromHour=00:00", "txtToHour=23:59", "__EVENTTARGET=lbAccessBasicFilter")
            Assert.True(browser.strUrl = "/Report.aspx", strPage)
            Assert.Contains("Single user report: Ana Petrova", strPage)
            Assert.Contains("07:55", strPage)
        End Using
    End Sub

End Class
