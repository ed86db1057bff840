' Stand-in for System.Data.OleDb.OleDbCommand (Mono's OleDb is not implemented): the statement is
' put from Access SQL into SQLite SQL (OleDbAccessSql) and run on the connection's SQLite file; the
' "?" marks take the parameters by position, as with the Access provider.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Partial Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Implements ICloneable

        Private mconConnection As OleDbConnection
        Private ReadOnly mprmParameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(strCommandText As String)
            CommandText = strCommandText
        End Sub

        Public Sub New(strCommandText As String, conConnection As OleDbConnection)
            CommandText = strCommandText
            mconConnection = conConnection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' This stub stores CommandType but never reads it, so CommandText always runs as SQL text;
        ''' the real command treats StoredProcedure and TableDirect differently.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Protected Overrides Property DbTransaction As DbTransaction

        Public Shadows Property Connection As OleDbConnection
            Get
                Return mconConnection
            End Get
            Set(value As OleDbConnection)
                mconConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mconConnection
            End Get
            Set(value As DbConnection)
                mconConnection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return mprmParameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mprmParameters
            End Get
        End Property

        ''' <summary>
        ''' Does nothing in this stub, so a running statement is never stopped, whereas the real
        ''' Cancel asks the OLE DB provider to stop it.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, while the real Prepare compiles the statement on the provider
        ''' and needs an open connection.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function

        Partial Private Sub subExcelExecute(ByRef rdrRezultat As DbDataReader, ByRef intZafateni As Integer)
        End Sub

        ''' <summary>The SQLite command for this statement with its parameters bound by position.</summary>
        Private Function fnSqliteCommand() As SqliteCommand
            If mconConnection Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            Dim sqlCommand As SqliteCommand = mconConnection.SqliteConnection.CreateCommand()
            sqlCommand.CommandText = OleDbAccessSql.fnTranslate(CommandText)
            ' A timeout of 0 or less is sent as 30 seconds here, while in the real class 0 means
            ' wait without limit and its setter rejects a negative value.
            sqlCommand.CommandTimeout = If(CommandTimeout <= 0, 30, CommandTimeout)
            If DbTransaction IsNot Nothing Then sqlCommand.Transaction = CType(DbTransaction, SqliteTransaction)
            For Each prm As OleDbParameter In mprmParameters
                sqlCommand.Parameters.Add(New SqliteParameter() With {.Value = OleDbAccessSql.fnParameterValue(prm)})
            Next
            Return sqlCommand
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            If mconConnection Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            If mconConnection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            Dim rdrVnatre As DbDataReader = Nothing
            Dim intZafateni As Integer = -1
            Try
                If mconConnection.ExcelWorkbook IsNot Nothing Then
                    subExcelExecute(rdrVnatre, intZafateni)
                Else
                    rdrVnatre = fnSqliteCommand().ExecuteReader(behavior And Not (CommandBehavior.CloseConnection Or CommandBehavior.SequentialAccess))
                End If
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
            If rdrVnatre Is Nothing Then Throw New OleDbException("The Microsoft Access database engine could not find the object in '" & CommandText & "'.", Nothing)
            Return New OleDbDataReader(rdrVnatre, If((behavior And CommandBehavior.CloseConnection) <> 0, mconConnection, Nothing), intZafateni)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using rdr As OleDbDataReader = ExecuteReader()
                Do While rdr.Read()
                Loop
                Return rdr.RecordsAffected
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using rdr As OleDbDataReader = ExecuteReader()
                If rdr.Read() AndAlso rdr.FieldCount > 0 Then Return rdr.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim cmd As New OleDbCommand(CommandText, mconConnection) With {.CommandTimeout = CommandTimeout, .CommandType = CommandType, .UpdatedRowSource = UpdatedRowSource}
            For Each prm As OleDbParameter In mprmParameters
                cmd.Parameters.Add(New OleDbParameter(prm.ParameterName, prm.OleDbType, prm.Size, prm.SourceColumn) With {.SourceVersion = prm.SourceVersion, .Value = prm.Value, .Direction = prm.Direction})
            Next
            Return cmd
        End Function

    End Class

End Namespace
