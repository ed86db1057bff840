Imports System.Data.OleDb
''' <summary>
''' Compact and repair of an Access database file, used by ServerSetup (NSistem and the monthly
''' event files) and by the server (a file that does not open). With the OleDb stand-in an .accdb
''' is a SQLite file: it is checked (integrity_check), its indexes rebuilt when the check fails,
''' and compacted (VACUUM).
''' </summary>
Module modCompactDB

    ''' <summary>
    ''' x = 0: strDB is the file's full path (the server's monthly file);
    ''' x = 1: strDB is a database name in the Database folder ("NSistem").
    ''' Throws when the file is missing or still fails the check after the repair.
    ''' </summary>
    Friend Sub subCompactAndRepairDB(ByVal strDB As String, ByVal x As Integer)
        Dim strPath As String = strDB
        If x = 1 Then strPath = gstrDatabasePath & strDB & ".accdb"
        If Not IO.File.Exists(strPath) Then Throw New IO.FileNotFoundException("Database file not found: " & strPath, strPath)

        Using accConnection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strPath)
            accConnection.Open()
            Using accCommand As New OleDbCommand("", accConnection)
                If Not fnIntegrityOK(accCommand) Then
                    accCommand.CommandText = "REINDEX"
                    accCommand.ExecuteNonQuery()
                End If
                accCommand.CommandText = "VACUUM"
                accCommand.ExecuteNonQuery()
                If Not fnIntegrityOK(accCommand) Then Throw New Exception("Database " & strPath & " is damaged beyond repair")
            End Using
        End Using
    End Sub

    Private Function fnIntegrityOK(ByVal accCommand As OleDbCommand) As Boolean
        accCommand.CommandText = "PRAGMA integrity_check"
        Return String.Equals(Convert.ToString(accCommand.ExecuteScalar()), "ok", StringComparison.OrdinalIgnoreCase)
    End Function

End Module
