Imports System.DateTime
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports System.Web.SessionState
Imports System.Web.UI.WebControls

Partial Public Class _Default
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the application base directory at first, then the database folder read from dbpath.txt
    ''' or derived from the base path; Page_Init copies the result into Session("strDir").
    ''' </summary>
    Dim strDir As String
    Dim dtOperators As DataTable
    ''' <summary>
    ''' Permission flags taken from an operator row's Dozvoli bytes, and index 10 is the one that
    ''' grants this login; Array.ConvertAll replaces the whole array, so its length then follows the
    ''' stored byte count.
    ''' </summary>
    Dim arrDozvoli(50) As Boolean

    ''' <summary>
    ''' Appended as the Jet database password to both Access connection strings built in Page_Init.
    ''' </summary>
    Dim grepPWD As String = "DB_PASSWORD_PLACEHOLDER"
    Dim sqlConnection As New SqlClient.SqlConnection
    Dim accConnection As New OleDb.OleDbConnection
    Dim accDataAdapter As OleDb.OleDbDataAdapter
    Dim sqlDataAdapter As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' These defaults are stored in Session by Page_Init and are replaced only after a successful
    ''' login reads the Language parameter.
    ''' </summary>
    Dim strLangValue As String = "1"
    Dim strLanguage As String = "en-GB"
    Dim strDBType As String
    Dim blnLogin As Boolean = False
    Dim strCompanyDetails As String = ""
    ''' <summary>
    ''' Login runs in two stages: first the Operators table cached by Page_Init, then, if that fails
    ''' and WebAccessForUsers is "True", the Users table; it depends on the Session entries
    ''' Page_Init wrote, so if Page_Init stopped on a bad database, Session("strDBType").ToString
    ''' throws here.
    ''' </summary>
    Protected Sub loginPassword_Authenticate(sender As Object, e As AuthenticateEventArgs) Handles loginPassword.Authenticate
        ' Reset to the operator marker on every attempt and overwritten only when a Users row
        ' matches.
        Session("LoginUser") = "#Operator#"
        Session("LoginUserValue") = ""

        strDBType = Session("strDBType").ToString
        dtOperators = Session("Operators")
        ' Only flags 0 to 10 are cleared, which covers index 10 read below.
        For i = 0 To 10
            arrDozvoli(i) = False
        Next
        ' Single quotes are doubled so a name like O'Neil becomes 'O''Neil' inside the filter
        ' literal; the filter may match without regard to case, so the next line rechecks with an
        ' exact comparison, e.g. stored "Abc" and typed "abc" passes the filter but is rejected;
        ' if several rows match, the last one's flags win.
        For Each row As DataRow In dtOperators.Select("Name = '" & loginPassword.UserName.Replace("'", "''") & "' AND Lozinka = '" & loginPassword.Password.Replace("'", "''") & "'")
            If loginPassword.Password = row("Lozinka").ToString Then arrDozvoli = Array.ConvertAll(CType(row("Dozvoli"), Byte()), New Converter(Of Byte, Boolean)(AddressOf ConvertByteToBoolean))
        Next
        ' Operators without flag 10, and unknown names, fall through to the Users check.
        blnLogin = arrDozvoli(10)
        e.Authenticated = arrDozvoli(10)    'allow access to the WebReport-ReportLink only to the Operators who pass the Login-Password phase

        ' Sistem is a key/value table of Parameter and Value1 rows, re-read on each attempt.
        Dim dtSistem As New DataTable
        Select Case strDBType
            Case "Access"
                ' Reuses the connection object Page_Init cached in Session.
                accConnection = Session("accConnection")
                accDataAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM Sistem", accConnection)
                accDataAdapter.Fill(dtSistem)
            Case Else
                sqlConnection = Session("sqlConnection")
                sqlDataAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM Sistem", sqlConnection)
                sqlDataAdapter.Fill(dtSistem)
        End Select
        If Not blnLogin Then    'search user's pass2 data
            Dim myDataTable As New DataTable
            Select Case strDBType
                Case "Access"
                    ' First() throws if the WebAccessForUsers row is absent; only the exact text
                    ' "True" enables user logins.
                    If dtSistem.Select("Parameter = 'WebAccessForUsers'").First()("Value1").ToString = "True" Then
                        ' OleDb binds ? placeholders by position, so the parameters must be added
                        ' in this order; their names are not used for matching.
                        accDataAdapter = New OleDb.OleDbDataAdapter("SELECT Name, RedBr, Detail18 FROM Users WHERE Name=? AND Detail18=?", accConnection)
                        accDataAdapter.SelectCommand.Parameters.AddWithValue("@Name", loginPassword.UserName)
                        accDataAdapter.SelectCommand.Parameters.AddWithValue("@Detail18", loginPassword.Password)
                        accDataAdapter.Fill(myDataTable)
                    Else
                        ' myDataTable stays empty here, so the loop below changes nothing.
                        blnLogin = False
                        e.Authenticated = False
                    End If
                Case Else
                    If dtSistem.Select("Parameter = 'WebAccessForUsers'").First()("Value1").ToString = "True" Then
                        sqlDataAdapter = New SqlClient.SqlDataAdapter("SELECT Name, RedBr, Detail18 FROM Users WHERE Name=@Name AND Detail18=@Detail18", sqlConnection)
                        sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@Name", loginPassword.UserName)
                        sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@Detail18", loginPassword.Password)
                        sqlDataAdapter.Fill(myDataTable)
                    Else
                        blnLogin = False
                        e.Authenticated = False
                    End If
            End Select
            ' The query already filtered on Name and Detail18; this repeats the password test with
            ' an ordinal, case-sensitive comparison, so a case-insensitive database collation
            ' cannot admit a password differing only in case.
            For Each row As DataRow In myDataTable.Rows 'if the usernema exists check the pass2
                If row("Detail18").ToString() = loginPassword.Password Then
                    blnLogin = True
                    e.Authenticated = True
                    ' User logins replace the "#Operator#" marker and the empty value with the
                    ' user's Name and RedBr.
                    Session("LoginUser") = row("Name").ToString
                    Session("LoginUserValue") = row("RedBr").ToString
                End If
            Next
        End If

        If blnLogin Then
            ' Only this field is cleared; the copy in Session("Operators") remains.
            dtOperators = Nothing
            ' Value1 must be numeric text or CInt throws; e.g. "5" selects fr-FR, while "0" or
            ' "12" fall to en-GB.
            strLangValue = dtSistem.Select("Parameter = 'Language'").First()("Value1").ToString
            Select Case CInt(strLangValue)
                Case 1
                    strLanguage = "en-GB"
                Case 2
                    strLanguage = "it-IT"
                Case 3
                    strLanguage = "es-ES"
                Case 4
                    strLanguage = "nl-NL"
                Case 5
                    strLanguage = "fr-FR"
                Case 6
                    strLanguage = "de-DE"
                Case 7
                    strLanguage = "mk-MK"
                Case 8
                    strLanguage = "cs-CZ"
                Case 9
                    strLanguage = "pl-PL"
                Case 10
                    strLanguage = "pt-PT"
                Case 11
                    strLanguage = "sq-AL"
                Case Else
                    strLanguage = "en-GB"
            End Select

            Session("strLangValue") = strLangValue
            Session("strLanguage") = strLanguage

            'find the CompanyDetails
            Dim SelectCriteria1 As DataRow = dtSistem.Select("Parameter = 'ShowCDInReports'").FirstOrDefault
            If Not IsNothing(SelectCriteria1) Then
                ' CBool accepts "True"/"False" or numeric text; other text throws.
                If CBool(SelectCriteria1("Value1")) Then
                    SelectCriteria1 = dtSistem.Select("Parameter = 'CompanyDetails'").FirstOrDefault
                    If Not IsNothing(SelectCriteria1) Then
                        strCompanyDetails = SelectCriteria1("Value1").ToString
                    End If
                End If
            End If
            ' Written even when empty, so later pages read "" rather than an older value.
            Session("strCompanyDetails") = strCompanyDetails

        End If

        ' Written on every attempt, failed ones included.
        Session("blnLogin") = blnLogin

    End Sub

    ''' <summary>
    ''' Runs only on the first request: it finds the database folder, reads Sistem from Access to
    ''' learn the database type, builds the connection, and caches the Operators table and
    ''' connection in Session for the login postback.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        If Not IsPostBack Then
            strDir = AppDomain.CurrentDomain.BaseDirectory
            Dim strText As String = strDir & "dbpath.txt"
            ' The first line of dbpath.txt is taken as the folder holding NSistem.accdb.
            If My.Computer.FileSystem.FileExists(strText) Then
                Dim myFile As New StreamReader(strText)
                strDir = myFile.ReadLine()
                myFile.Dispose()
                Session("strDir") = strDir
                accConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDir & "\NSistem.accdb;Jet OLEDB:Database Password=" & grepPWD & ";"
            Else        'there are in root for both "database=directory" and "dbpath.txt" file alongside with the "bin" subdoirectory for webprogramm
                ' Drops the last 11 characters and appends "Database", e.g. "C:\Site\0123456789\"
                ' becomes "C:\Site\Database", a sibling of the web folder.
                strDir = Mid(strDir, 1, Len(strDir) - 11) + "Database"
                Session("strDir") = strDir
                accConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDir & "\NSistem.accdb;Jet OLEDB:Database Password=" & grepPWD & ";"
            End If
            ' The same adapter is reused for the Operators query by changing its CommandText.
            accDataAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM Sistem", accConnection)

            Dim dt As New DataTable
            Try
                accDataAdapter.Fill(dt)
            Catch ex As Exception
                lblInvalidDatabase.Text = "Invalid Database Path!" & ControlChars.NewLine & strDir
                loginPassword.Visible = False
                Exit Sub
            End Try


            ' Only "SQL" builds a SQL Server connection string; Sistem is always read from Access
            ' first.
            strDBType = dt.Select("Parameter = 'DBType'").First()("Value1").ToString
            If strDBType = "SQL" Then
                ' Each *_S row's Value1 is placed before its setting's Value1, so those rows must
                ' carry the keyword and separator text; the timeout value is fixed at 600, and
                ' every named Parameter must exist or First() throws.
                sqlConnection.ConnectionString = dt.Select("Parameter = 'DataSource_S'").First()("Value1").ToString + dt.Select("Parameter = 'DataSource'").First()("Value1").ToString + dt.Select("Parameter = 'SQLServerPort_S'").First()("Value1").ToString + dt.Select("Parameter = 'SQLServerPort'").First()("Value1").ToString + dt.Select("Parameter = 'AttachDbFilename_S'").First()("Value1").ToString + dt.Select("Parameter = 'AttachDbFilename'").First()("Value1").ToString + dt.Select("Parameter = 'InitialCatalog_S'").First()("Value1").ToString + dt.Select("Parameter = 'InitialCatalog'").First()("Value1").ToString + dt.Select("Parameter = 'IntegratedSecurity_S'").First()("Value1").ToString + dt.Select("Parameter = 'IntegratedSecurity'").First()("Value1").ToString + dt.Select("Parameter = 'ConnectTimeout_S'").First()("Value1").ToString + "600" + dt.Select("Parameter = 'UserInstance_S'").First()("Value1").ToString + dt.Select("Parameter = 'UserInstance'").First()("Value1").ToString + dt.Select("Parameter = 'Trusted_Connection_S'").First()("Value1").ToString + dt.Select("Parameter = 'Trusted_Connection'").First()("Value1").ToString + dt.Select("Parameter = 'DBUser_S'").First()("Value1").ToString + dt.Select("Parameter = 'DBUser'").First()("Value1").ToString + dt.Select("Parameter = 'DBPassword_S'").First()("Value1").ToString + dt.Select("Parameter = 'DBPassword'").First()("Value1").ToString + ";"
            End If
            dtOperators = New DataTable
            Select Case strDBType
                Case "Access"
                    accDataAdapter.SelectCommand.CommandText = "SELECT * FROM Operators"
                    accDataAdapter.Fill(dtOperators)
                    Session("accConnection") = accConnection
                Case Else
                    sqlDataAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM Operators", sqlConnection)
                    sqlDataAdapter.Fill(dtOperators)
                    Session("sqlConnection") = sqlConnection
            End Select
            ' loginPassword_Authenticate reads these four entries back on the login postback.
            Session("Operators") = dtOperators
            Session("strLangValue") = strLangValue
            Session("strLanguage") = strLanguage
            Session("strDBType") = strDBType
        End If
    End Sub

    Private Sub Page_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LoadComplete
        If Not IsPostBack Then
            ' Called only on the first request, not on the login postback.
            InitializeCulture()
        End If
        ' Set on every request so input goes to the login control.
        loginPassword.Focus()
    End Sub
    ''' <summary>
    ''' Any nonzero byte counts as granted: 0 gives False, 1 or 255 give True.
    ''' </summary>
    Friend Function ConvertByteToBoolean(str As Byte) As Boolean
        Return str <> 0
    End Function
End Class
