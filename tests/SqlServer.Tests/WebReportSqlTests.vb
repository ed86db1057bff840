Imports System.IO
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>Runs the web report's LoadTables service in a domain whose base is the web report's bin folder.</summary>
Public Class WebTablesProbe
    Inherits MarshalByRefObject

    Public Function GetDataSet() As DataSet
        Return New Web_report.LoadTables().GetDataSet()
    End Function
End Class

''' <summary>The web report in SQL mode (job Q1/W4): its tables come from the SQL database.</summary>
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
            Using con As New SqliteConnection("Data Source=" & Path.Combine(strDb, "NSistem.accdb"))
                con.Open()
                For Each strSet In {"Value1 = 'SQL' WHERE Parameter = 'DBType'", "Value1 = '" & sql.Port & "' WHERE Parameter = 'SQLServerPort'", "Value1 = 'NSistem' WHERE Parameter = 'InitialCatalog'"}
                    Using cmd As New SqliteCommand("UPDATE Sistem SET " & strSet, con)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
            Dim strTests As String = Path.GetDirectoryName(GetType(WebTablesProbe).Assembly.Location)
            For Each strName In {"Web_report.dll", "SqlServer.Tests.dll"}
                File.Copy(Path.Combine(strTests, strName), Path.Combine(strBin, strName))
            Next
            File.WriteAllText(Path.Combine(strBin, "dbpath.txt"), strDb & vbCrLf)

            Dim domWeb As AppDomain = AppDomain.CreateDomain("Web report", Nothing, New AppDomainSetup With {.ApplicationBase = strBin & Path.DirectorySeparatorChar})
            Try
                Dim probe = CType(domWeb.CreateInstanceFromAndUnwrap(Path.Combine(strBin, "SqlServer.Tests.dll"), GetType(WebTablesProbe).FullName), WebTablesProbe)
                Dim ds As DataSet = probe.GetDataSet()
                Assert.True(ds.Tables.Contains("Department"), "no Department table")
                Assert.Equal({"Office"}, ds.Tables("Department").Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString))
                Assert.Contains("Admin", ds.Tables("Operators").Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString))
            Finally
                AppDomain.Unload(domWeb)
            End Try
        End Using
    End Sub

End Class
