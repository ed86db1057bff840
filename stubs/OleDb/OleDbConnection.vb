' Stand-in for System.Data.OleDb.OleDbConnection with the Access (ACE) engine behind it: Mono's OleDb
' is not implemented and ACE cannot be had here. An .accdb file is a SQLite database, opened through
' Mono.Data.Sqlite. The database password in the connection string is accepted and not used.
' A connection string that names an Excel workbook is served by the Excel part (Excel/*.vb), where
' the program compiles it in.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Partial Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Implements ICloneable

        Private mstrConnectionString As String = ""
        Private menmState As ConnectionState = ConnectionState.Closed
        Private msqlConnection As SqliteConnection
        Private mstrDatoteka As String = ""

        ''' <summary>Set while the connection serves an Excel workbook (see Excel/*.vb).</summary>
        Friend ExcelWorkbook As Object

        Public Sub New()
        End Sub

        Public Sub New(strConnectionString As String)
            mstrConnectionString = strConnectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return mstrConnectionString
            End Get
            Set(value As String)
                ' This setter takes any text, even while the connection is open, and the format is
                ' checked only when a value is read; the real setter parses the string at once and
                ' throws on a bad format or on a change while open.
                mstrConnectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return fnConnectionValue("Data Source")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' A fixed string is returned whatever the state, while the real property reads the
                ' version from the provider and throws when the connection is not open.
                Return "12.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return menmState
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException("An Access file holds one database.")
        End Sub

        ''' <summary>One value of the connection string, "" when it is not named.</summary>
        Friend Function fnConnectionValue(strKey As String) As String
            Dim csb As New DbConnectionStringBuilder()
            Try
                csb.ConnectionString = mstrConnectionString
            Catch ex As ArgumentException
                Throw New OleDbException("Format of the initialization string does not conform to the OLE DB specification.", ex)
            End Try
            Dim objValue As Object = Nothing
            If csb.TryGetValue(strKey, objValue) Then Return Convert.ToString(objValue).Trim()
            Return ""
        End Function

        ''' <summary>
        ''' The file named by Data Source, with Windows separators turned round and each part of the
        ''' path matched without regard to case when the exact name is not there.
        ''' </summary>
        Friend Shared Function fnResolvePath(strPath As String) As String
            Dim strPateka As String = strPath.Trim().Trim(""""c).Replace("\"c, "/"c)
            If File.Exists(strPateka) OrElse Not strPateka.StartsWith("/") Then Return strPateka
            Dim strRezultat As String = "/"
            For Each strDel As String In strPateka.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim strSledna As String = Path.Combine(strRezultat, strDel)
                If Not File.Exists(strSledna) AndAlso Not Directory.Exists(strSledna) AndAlso Directory.Exists(strRezultat) Then
                    For Each strIme As String In Directory.GetFileSystemEntries(strRezultat)
                        If String.Equals(Path.GetFileName(strIme), strDel, StringComparison.OrdinalIgnoreCase) Then
                            strSledna = strIme
                            Exit For
                        End If
                    Next
                End If
                strRezultat = strSledna
            Next
            Return strRezultat
        End Function

        Friend ReadOnly Property IsExcel As Boolean
            Get
                Return fnConnectionValue("Extended Properties").IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0
            End Get
        End Property

        Partial Private Sub subExcelOpen(strDatoteka As String, ByRef blnOtvoreno As Boolean)
        End Sub

        Partial Private Sub subExcelClose()
        End Sub

        Public Overrides Sub Open()
            If menmState = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            Dim strIzvor As String = fnConnectionValue("Data Source")
            If strIzvor = "" Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            mstrDatoteka = fnResolvePath(strIzvor)
            If Not File.Exists(mstrDatoteka) Then
                Throw New OleDbException("Could not find file '" & strIzvor & "'.", Nothing)
            End If
            If IsExcel Then
                Dim blnOtvoreno As Boolean = False
                subExcelOpen(mstrDatoteka, blnOtvoreno)
                If Not blnOtvoreno Then Throw New OleDbException("Could not find installable ISAM.", Nothing)
            Else
                OleDbAccessSql.subRegisterFunctions()
                Try
                    msqlConnection = New SqliteConnection("Data Source=" & mstrDatoteka & ";Version=3;Default Timeout=30")
                    msqlConnection.Open()
                Catch ex As Exception
                    msqlConnection = Nothing
                    Throw New OleDbException("Unrecognized database format '" & strIzvor & "'.", ex)
                End Try
            End If
            menmState = ConnectionState.Open
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Public Overrides Sub Close()
            If menmState = ConnectionState.Closed Then Return
            If ExcelWorkbook IsNot Nothing Then subExcelClose()
            ExcelWorkbook = Nothing
            If msqlConnection IsNot Nothing Then
                msqlConnection.Dispose()
                msqlConnection = Nothing
            End If
            menmState = ConnectionState.Closed
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        ''' <summary>The SQLite connection behind an open Access file.</summary>
        Friend ReadOnly Property SqliteConnection As SqliteConnection
            Get
                If menmState <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
                Return msqlConnection
            End Get
        End Property

        Friend ReadOnly Property FilePath As String
            Get
                Return mstrDatoteka
            End Get
        End Property

        ''' <summary>
        ''' The isolation level is ignored and SQLite's default transaction is begun, unlike the
        ''' real connection, which passes the level to the provider.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return SqliteConnection.BeginTransaction()
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New OleDbConnection(mstrConnectionString)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
