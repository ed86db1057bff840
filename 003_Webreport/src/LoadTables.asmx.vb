Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.IO
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

''' <summary>
''' Web service whose single web method gathers the event tables and the configuration tables into
''' one DataSet. The source is Access or SQL Server, chosen by a setting stored in the system
''' database. Errors come back as data in the DataSet rather than as a SOAP fault.
''' </summary>
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<ToolboxItem(False)> _
Public Class LoadTables
    Inherits System.Web.Services.WebService

    ''' <summary>
    ''' Starts as the application base directory and is then overwritten with the folder holding the
    ''' Access database files. It ends without a backslash because the file names appended later
    ''' begin with one.
    ''' </summary>
    Private strDir As String
    ''' <summary>
    ''' Password placed into both Access connection strings; the events file and the system file are
    ''' opened with the same value.
    ''' </summary>
    Private ReadOnly grepPWD As String = "DB_PASSWORD_PLACEHOLDER"
    ''' <summary>
    ''' Given a connection string only when the DBType parameter is exactly SQL; otherwise it keeps
    ''' an empty one.
    ''' </summary>
    Private sqlConnection As SqlConnection = New SqlConnection()
    ''' <summary>
    ''' One OleDb connection shared by every Access query. Its connection string is switched from
    ''' the events file to the system file part-way through, and each Fill opens and closes it as
    ''' needed.
    ''' </summary>
    Private accConnection As OleDbConnection = New OleDbConnection()
    ''' <summary>
    ''' Replaced by a new adapter for nearly every table, so it only ever holds the most recent
    ''' query.
    ''' </summary>
    Private accDataAdapter As OleDbDataAdapter
    Private sqlDataAdapter As SqlDataAdapter
    ''' <summary>
    ''' Value1 of the DBType row in Sistem; "Access" selects the OleDb branch and any other value
    ''' selects the SqlClient branch.
    ''' </summary>
    Private strDBType As String

    ''' <summary>
    ''' Returns one DataSet with a named table per query. On success it holds TAEvents and Events1
    ''' followed by the configuration tables. On any exception it holds only a dtError table, so
    ''' callers should check for that table name first.
    ''' </summary>
    <WebMethod()> _
    Public Function GetDataSet() As DataSet


        ' Declared outside the Try so the Catch block can reuse the same DataSet to carry the
        ' error.
        Dim odsGrep As New DataSet

        Try

            ' The base directory ends with a backslash, so dbpath.txt is looked for directly
            ' inside it.
            strDir = AppDomain.CurrentDomain.BaseDirectory

            Dim strDirOBJ As String = strDir & "dbpath.txt"

            ' When dbpath.txt exists, only its first line is used, taken as the database folder.
            ' The reader is disposed right after, which releases the file.
            If My.Computer.FileSystem.FileExists(strDirOBJ) Then
                ' Open the file to read from.
                Dim objReader As New StreamReader(strDirOBJ)
                strDir = objReader.ReadLine()
                objReader.Dispose()
            Else
                ' Without dbpath.txt, the last 11 characters of the base directory are cut and
                ' "Database" is appended. A base of C:\Sites\ABCDEFGHIJ\ (ten letters plus the
                ' backslash) becomes C:\Sites\Database. A base shorter than 11 characters makes
                ' the Mid length negative, so Mid throws and the Catch block runs.
                strDir = Mid(strDir, 1, Len(strDir) - 11) & "Database"
            End If

            'Load TAEvents
            accConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDir & "\NEvents.accdb;Jet OLEDB:Database Password=" & grepPWD & ";"
            ' Fill with a table name creates that table in the DataSet, or appends to it if it
            ' already exists.
            accDataAdapter = New OleDbDataAdapter("SELECT * FROM TAEvents", accConnection)
            accDataAdapter.Fill(odsGrep, "TAEvents")
            ' Only CommandText changes, so Events1 is read from the same NEvents.accdb connection
            ' as TAEvents.
            accDataAdapter.SelectCommand.CommandText = "SELECT * FROM Events"
            accDataAdapter.Fill(odsGrep, "Events1")

            'Po zemanje na sistemskite parametri odluchuvame od kade vo dataset-ot ke gi popolnuvame ostanatite tabeli
            accConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDir & "\NSistem.accdb;Jet OLEDB:Database Password=" & grepPWD & ";"
            accDataAdapter = New OleDbDataAdapter("SELECT * FROM Sistem", accConnection)
            Dim dtParameters As New DataTable
            ' Sistem is read into a standalone table first because its rows decide where the
            ' remaining tables are loaded from.
            accDataAdapter.Fill(dtParameters)
            ' First throws if no row has Parameter = 'DBType', which leads to the error table.
            ' Value1 is later compared case-sensitively against "SQL" and "Access".
            strDBType = dtParameters.Select("Parameter = 'DBType'").First.Item("Value1").ToString

            ' Builds the SQL Server connection string by joining, for each setting, the Value1 of
            ' its "_S" row and then the Value1 of its plain row, in the order shown, and ends it
            ' with a semicolon. A missing row for any of these parameters makes First throw.
            If strDBType = "SQL" Then sqlConnection.ConnectionString = dtParameters.Select("Parameter = 'DataSource_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'DataSource'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'SQLServerPort_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'SQLServerPort'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'AttachDbFilename_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'AttachDbFilename'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'InitialCatalog_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'InitialCatalog'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'IntegratedSecurity_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'IntegratedSecurity'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'ConnectTimeout_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'ConnectTimeout'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'UserInstance_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'UserInstance'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'Trusted_Connection_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'Trusted_Connection'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'DBUser_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'DBUser'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'DBPassword_S'").First.Item("Value1").ToString & dtParameters.Select("Parameter = 'DBPassword'").First.Item("Value1").ToString & ";"

            ' Only the exact string "Access" takes the OleDb branch. "SQL" and every other value
            ' take Case Else, and for values other than SQL the connection string is still empty
            ' there, so the first Fill throws.
            Select Case strDBType
                Case "Access" 'Access Load tables
                    'Load Access Levels
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM AccessLevels", accConnection)
                    accDataAdapter.Fill(odsGrep, "AccessLevels")

                    'Load Areas
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Areas", accConnection)
                    accDataAdapter.Fill(odsGrep, "Areas")

                    'Load Controllers 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Controllers", accConnection)
                    accDataAdapter.Fill(odsGrep, "Controllers")

                    'Load Department Table
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Department ORDER BY Name", accConnection)
                    accDataAdapter.Fill(odsGrep, "Department")

                    'Load Doors 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Doors", accConnection)
                    accDataAdapter.Fill(odsGrep, "Doors")

                    'Load FI
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM FI", accConnection)
                    accDataAdapter.Fill(odsGrep, "FI")

                    'Load FO
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM FO", accConnection)
                    accDataAdapter.Fill(odsGrep, "FO")

                    'Load Holidays 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Holidays", accConnection)
                    accDataAdapter.Fill(odsGrep, "Holidays")

                    'Load HolidaysTA 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM HolidaysTA", accConnection)
                    accDataAdapter.Fill(odsGrep, "HolidaysTA")

                    'Load Operators 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Operators", accConnection)
                    accDataAdapter.Fill(odsGrep, "Operators")

                    'Load Portals 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Portals", accConnection)
                    accDataAdapter.Fill(odsGrep, "Portals")

                    'Load Printers 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Printers", accConnection)
                    accDataAdapter.Fill(odsGrep, "Printers")

                    'Load Readers 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Readers", accConnection)
                    accDataAdapter.Fill(odsGrep, "Readers")

                    'Load Reports 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Reports", accConnection)
                    accDataAdapter.Fill(odsGrep, "Reports")

                    'Load Shifts
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Shifts", accConnection)
                    accDataAdapter.Fill(odsGrep, "Shifts")

                    'Load Sistem
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Sistem", accConnection)
                    accDataAdapter.Fill(odsGrep, "Sistem")

                    'Load Sites
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Sites", accConnection)
                    accDataAdapter.Fill(odsGrep, "Sites")

                    'Load Tasks 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Tasks", accConnection)
                    accDataAdapter.Fill(odsGrep, "Tasks")

                    'Load TZ 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM TZ", accConnection)
                    accDataAdapter.Fill(odsGrep, "TZ")

                    'Load Users
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Users", accConnection)
                    accDataAdapter.Fill(odsGrep, "Users")

                    'Load Wiegand 
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Wiegand", accConnection)
                    accDataAdapter.Fill(odsGrep, "Wiegand")

                    'Load Workgroups  
                    accDataAdapter = New OleDbDataAdapter("SELECT * FROM Workgroups", accConnection)
                    ' Workgroups is the last table; both branches fill the same table names in the
                    ' same order.
                    accDataAdapter.Fill(odsGrep, "Workgroups")

                Case Else 'SQL Server Load Tables

                    'Load Access Levels
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM AccessLevels", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "AccessLevels")

                    'Load Areas
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Areas", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Areas")

                    'Load Controllers 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Controllers", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Controllers")

                    'Load Department Table
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Department ORDER BY Name", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Department")

                    'Load Doors 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Doors", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Doors")

                    'Load FI
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM FI", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "FI")

                    'Load FO
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM FO", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "FO")

                    'Load Holidays 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Holidays", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Holidays")

                    'Load HolidaysTA 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM HolidaysTA", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "HolidaysTA")

                    'Load Operators 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Operators", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Operators")

                    'Load Portals 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Portals ORDER BY Name", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Portals")

                    'Load Printers 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Printers", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Printers")

                    'Load Readers 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Readers", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Readers")

                    'Load Reports 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Reports", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Reports")

                    'Load Shifts
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Shifts", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Shifts")

                    'Load Sistem
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Sistem", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Sistem")

                    'Load Sites
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Sites", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Sites")

                    'Load Tasks 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Tasks", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Tasks")

                    'Load TZ 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM TZ", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "TZ")

                    'Load Users
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Users", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Users")

                    'Load Wiegand 
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Wiegand", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Wiegand")

                    'Load Workgroups  
                    sqlDataAdapter = New SqlDataAdapter("SELECT * FROM Workgroups", sqlConnection)
                    sqlDataAdapter.Fill(odsGrep, "Workgroups")

            End Select

            ' The standalone dtParameters table is not part of the returned DataSet; only the
            ' Sistem copy loaded in each branch is.
            Return odsGrep

        Catch ex As Exception
            ' Clearing drops any tables filled before the failure, so the caller never receives
            ' partial results mixed with the error.
            odsGrep.Tables.Clear()
            odsGrep.Tables.Add("dtError")
            ' colError holds ex.ToString, so the message, the exception type and the stack trace
            ' reach the client as one string.
            odsGrep.Tables("dtError").Columns.Add("colError", Type.GetType("System.String"))
            Dim drError As DataRow = odsGrep.Tables("dtError").NewRow
            drError.Item("colError") = ex.ToString
            odsGrep.Tables("dtError").Rows.Add(drError)
            ' AcceptChanges marks the error row Unchanged, so the returned DataSet carries no
            ' pending changes.
            odsGrep.Tables("dtError").AcceptChanges()
            Return odsGrep
        End Try

    End Function

End Class
