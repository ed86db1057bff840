' Part of the SQL Server stand-in: the databases of one session. Each database name is one SQLite
' file in the data folder, made from the schema scripts when first named. Statements are run one by
' one: the server commands (USE, BACKUP, RESTORE, DBCC SHRINK*, CREATE/DROP DATABASE) here, the
' rest put into SQLite SQL by SqlPrevod and run on the file, their results written as TDS tokens.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Friend Class SqlBaza

    Private Shared ReadOnly mdicOtvoreni As New Dictionary(Of String, List(Of SqliteConnection))(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly mobjKreiranje As New Object
    Private Shared ReadOnly marrSistemski As String() = {"master", "tempdb", "model", "msdb"}

    Private mstrBaza As String = "master"
    Private ReadOnly mdicKonekcii As New Dictionary(Of String, SqliteConnection)(StringComparer.OrdinalIgnoreCase)

    Friend Shared Function fnDatoteka(strBaza As String) As String
        Return Path.Combine(gstrDataFolder, strBaza & ".sqlite")
    End Function

    ''' <summary>Makes the current database; Nothing when it can be used, else why not.</summary>
    Friend Function fnUse(strBaza As String) As String
        Try
            strBaza = fnIme(strBaza)
            If strBaza = "" OrElse strBaza.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then Return "Invalid database name."
            ' A name with no file is made here from the schema scripts, so USE never meets an
            ' unknown database, where SQL Server fails with error 911.
            subKreiraj(strBaza)
            fnKonekcija(strBaza)
            mstrBaza = strBaza
            Return Nothing
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>Makes the database file from the schema scripts if it is not there yet.</summary>
    Private Shared Sub subKreiraj(strBaza As String)
        SyncLock mobjKreiranje
            Dim strDatoteka As String = fnDatoteka(strBaza)
            If File.Exists(strDatoteka) Then Return
            Dim strNova As String = strDatoteka & ".new"
            If File.Exists(strNova) Then File.Delete(strNova)
            Using con As New SqliteConnection("Data Source=" & strNova & ";Version=3")
                con.Open()
                If Array.IndexOf(marrSistemski, strBaza.ToLowerInvariant()) < 0 Then
                    Using trn As SqliteTransaction = con.BeginTransaction()
                        For Each strSkripta As String In fnSkripti()
                            Using cmd As SqliteCommand = con.CreateCommand()
                                cmd.Transaction = trn
                                cmd.CommandText = File.ReadAllText(strSkripta)
                                cmd.ExecuteNonQuery()
                            End Using
                        Next
                        trn.Commit()
                    End Using
                End If
            End Using
            File.Move(strNova, strDatoteka)
            subLog("database " & strBaza & " made in " & strDatoteka)
        End SyncLock
    End Sub

    ''' <summary>The scripts named in Schema.txt, each looked for in the schema folder, then above it.</summary>
    Private Shared Function fnSkripti() As List(Of String)
        Dim lst As New List(Of String)
        Dim strSpisok As String = Path.Combine(gstrSchemaFolder, "Schema.txt")
        If Not File.Exists(strSpisok) Then Throw New FileNotFoundException("The schema list is missing: " & strSpisok)
        For Each strRed As String In File.ReadAllLines(strSpisok)
            strRed = strRed.Trim()
            If strRed = "" OrElse strRed.StartsWith("#") Then Continue For
            Dim strDatoteka As String = Path.Combine(gstrSchemaFolder, strRed)
            If Not File.Exists(strDatoteka) Then strDatoteka = Path.Combine(Path.GetDirectoryName(gstrSchemaFolder.TrimEnd(Path.DirectorySeparatorChar)), strRed)
            If Not File.Exists(strDatoteka) Then Throw New FileNotFoundException("A schema script is missing: " & strRed)
            lst.Add(strDatoteka)
        Next
        Return lst
    End Function

    Private Function fnKonekcija(strBaza As String) As SqliteConnection
        Dim con As SqliteConnection = Nothing
        If mdicKonekcii.TryGetValue(strBaza, con) AndAlso con.State = ConnectionState.Open Then Return con
        If Not File.Exists(fnDatoteka(strBaza)) Then Throw New SqlGreska(911, "Database '" & strBaza & "' does not exist.")
        con = New SqliteConnection("Data Source=" & fnDatoteka(strBaza) & ";Version=3;Default Timeout=30;Pooling=False")
        con.Open()
        mdicKonekcii(strBaza) = con
        SyncLock mdicOtvoreni
            If Not mdicOtvoreni.ContainsKey(strBaza) Then mdicOtvoreni(strBaza) = New List(Of SqliteConnection)
            mdicOtvoreni(strBaza).Add(con)
        End SyncLock
        Return con
    End Function

    Friend Sub subClose()
        For Each con As SqliteConnection In mdicKonekcii.Values
            SyncLock mdicOtvoreni
                For Each lst As List(Of SqliteConnection) In mdicOtvoreni.Values
                    lst.Remove(con)
                Next
            End SyncLock
            con.Dispose()
        Next
        mdicKonekcii.Clear()
    End Sub

    ''' <summary>Closes every session's connection to a database (restore, drop); they reopen on use.</summary>
    Private Shared Sub subZatvoriSite(strBaza As String)
        SyncLock mdicOtvoreni
            Dim lst As List(Of SqliteConnection) = Nothing
            If mdicOtvoreni.TryGetValue(strBaza, lst) Then
                For Each con As SqliteConnection In lst
                    Try
                        con.Close()
                    Catch
                    End Try
                Next
                lst.Clear()
            End If
        End SyncLock
    End Sub

    Private Shared Function fnIme(strIme As String) As String
        Return strIme.Trim().Trim("["c, "]"c, """"c, "'"c)
    End Function

    ''' <summary>A path the program gives for the server's disk, Windows separators turned round.</summary>
    Private Shared Function fnPateka(strPateka As String) As String
        strPateka = strPateka.Replace("\"c, "/"c)
        If Regex.IsMatch(strPateka, "^[A-Za-z]:/") Then strPateka = strPateka.Substring(2)
        Return strPateka
    End Function

    ' ------------------------------------------------------------------------------------------

    ''' <summary>Runs a batch (or the statement of sp_executesql) and writes its answer.</summary>
    Friend Sub subIzvrsi(strSql As String, dicParametri As Dictionary(Of String, Object), odg As TdsOdgovor, blnRpc As Boolean)
        Dim lstNaredbi As List(Of String) = SqlPrevod.fnPodeli(strSql)
        Dim bytDone As Byte = If(blnRpc, TdsOdgovor.TOKEN_DONEINPROC, TdsOdgovor.TOKEN_DONE)
        If lstNaredbi.Count = 0 AndAlso Not blnRpc Then odg.subDone(0, 0, 0, TdsOdgovor.TOKEN_DONE)
        For i As Integer = 0 To lstNaredbi.Count - 1
            Dim intMore As Integer = If(blnRpc OrElse i < lstNaredbi.Count - 1, TdsOdgovor.DONE_MORE, 0)
            Try
                Dim intCmd As Integer = 0
                Dim lngBroj As Long = -1
                subNaredba(lstNaredbi(i), dicParametri, odg, intCmd, lngBroj)
                odg.subDone(intMore Or If(lngBroj >= 0, TdsOdgovor.DONE_COUNT, 0), intCmd, Math.Max(lngBroj, 0), bytDone)
            Catch ex As Exception
                Dim intBroj As Integer = If(TypeOf ex Is SqlGreska, CType(ex, SqlGreska).Broj, 50000)
                Dim strPoraka As String = String.Join(" ", ex.Message.Split({vbCr(0), vbLf(0)}, StringSplitOptions.RemoveEmptyEntries).Where(Function(x) x <> "SQLite error").Distinct())
                If TypeOf ex Is SqliteException Then
                    If strPoraka.Contains("no such table") Then intBroj = 208
                    If strPoraka.Contains("no such column") Then intBroj = 207
                    If strPoraka.Contains("UNIQUE constraint") Then intBroj = 2627
                    If strPoraka.Contains("NOT NULL constraint") Then intBroj = 515
                    If strPoraka.Contains("syntax error") Then intBroj = 102
                End If
                subLog("error " & intBroj.ToString() & ": " & strPoraka & " in: " & lstNaredbi(i))
                odg.subError(intBroj, strPoraka)
                odg.subDone(TdsOdgovor.DONE_ERROR Or If(blnRpc, TdsOdgovor.DONE_MORE, 0), 0, 0, bytDone)
                Exit For
            End Try
        Next
    End Sub

    Private Shared ReadOnly mrgxUse As New Regex("^USE\s+(\S+)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly mrgxBackup As New Regex("^BACKUP\s+(DATABASE|LOG)\s+(\S+)\s+TO\s+DISK\s*=\s*(N?'(?:[^']|'')*'|@\w+)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly mrgxRestore As New Regex("^RESTORE\s+(DATABASE|FILELISTONLY|HEADERONLY|VERIFYONLY|LABELONLY)\s+(?:(\S+)\s+)?FROM\s+DISK\s*=\s*(N?'(?:[^']|'')*'|@\w+)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly mrgxShrink As New Regex("^DBCC\s+(\w+)\s*(?:\(\s*([^,)\s]+))?", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly mrgxDatabase As New Regex("^(CREATE|DROP|ALTER)\s+DATABASE\s+(\S+)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly mrgxBezDejstvo As New Regex("^(SET|CHECKPOINT|PRINT|DECLARE|BACKUP\s+LOG\s+\S+\s+WITH)\b", RegexOptions.IgnoreCase)
    Private Shared ReadOnly mrgxTransakcija As New Regex("^(BEGIN\s+TRAN(SACTION)?|COMMIT|ROLLBACK)\b", RegexOptions.IgnoreCase)

    Private Function fnVrednost(strIzraz As String, dicParametri As Dictionary(Of String, Object)) As String
        If strIzraz.StartsWith("@") Then
            Dim obj As Object = Nothing
            If Not dicParametri.TryGetValue(strIzraz.Substring(1), obj) Then Throw New SqlGreska(137, "Must declare the scalar variable """ & strIzraz & """.")
            Return Convert.ToString(obj, CultureInfo.InvariantCulture)
        End If
        If strIzraz.StartsWith("N") Then strIzraz = strIzraz.Substring(1)
        Return strIzraz.Substring(1, strIzraz.Length - 2).Replace("''", "'")
    End Function

    ''' <summary>One statement: a server command, or SQL run on the current SQLite file.</summary>
    Private Sub subNaredba(strNaredba As String, dicParametri As Dictionary(Of String, Object), odg As TdsOdgovor, ByRef intCmd As Integer, ByRef lngBroj As Long)
        Dim m As Match = mrgxUse.Match(strNaredba)
        If m.Success Then
            Dim strStara As String = mstrBaza
            Dim strGreska As String = fnUse(m.Groups(1).Value)
            If strGreska IsNot Nothing Then Throw New SqlGreska(911, strGreska)
            odg.subEnvChange(1, mstrBaza, strStara)
            Return
        End If
        ' SET, CHECKPOINT, PRINT, DECLARE and BACKUP LOG ... WITH do nothing: PRINT sends no
        ' message and a declared variable is not kept, unlike SQL Server.
        If mrgxBezDejstvo.IsMatch(strNaredba) Then Return
        m = mrgxBackup.Match(strNaredba)
        If m.Success Then
            ' BACKUP LOG is accepted and does nothing; only BACKUP DATABASE writes a file.
            If m.Groups(1).Value.ToUpperInvariant() = "DATABASE" Then subBackup(fnIme(m.Groups(2).Value), fnPateka(fnVrednost(m.Groups(3).Value, dicParametri)))
            Return
        End If
        m = mrgxRestore.Match(strNaredba)
        If m.Success Then
            Dim strPateka As String = fnPateka(fnVrednost(m.Groups(3).Value, dicParametri))
            If Not File.Exists(strPateka) Then Throw New SqlGreska(3201, "Cannot open backup device '" & strPateka & "'. Operating system error 2(The system cannot find the file specified.).")
            ' HEADERONLY, VERIFYONLY and LABELONLY only check that the file exists and return no
            ' rows, where SQL Server reads the backup and answers with result sets or messages.
            Select Case m.Groups(1).Value.ToUpperInvariant()
                Case "DATABASE" : subRestore(fnIme(m.Groups(2).Value), strPateka)
                Case "FILELISTONLY" : subFileList(strPateka, odg, lngBroj)
            End Select
            Return
        End If
        m = mrgxShrink.Match(strNaredba)
        If m.Success Then
            Dim strKomanda As String = m.Groups(1).Value.ToUpperInvariant()
            ' Other DBCC commands do nothing; either shrink command runs VACUUM on a whole file,
            ' and SHRINKFILE always on the current database.
            If strKomanda = "SHRINKDATABASE" OrElse strKomanda = "SHRINKFILE" Then
                Dim strBaza As String = mstrBaza
                If strKomanda = "SHRINKDATABASE" AndAlso m.Groups(2).Success AndAlso m.Groups(2).Value <> "0" Then strBaza = fnIme(fnVrednostIliIme(m.Groups(2).Value, dicParametri))
                Using cmd As SqliteCommand = fnKonekcija(strBaza).CreateCommand()
                    cmd.CommandText = "VACUUM"
                    cmd.ExecuteNonQuery()
                End Using
            End If
            Return
        End If
        m = mrgxDatabase.Match(strNaredba)
        If m.Success Then
            Dim strBaza As String = fnIme(m.Groups(2).Value)
            ' ALTER DATABASE matches but is left without effect.
            Select Case m.Groups(1).Value.ToUpperInvariant()
                Case "CREATE"
                    If File.Exists(fnDatoteka(strBaza)) Then Throw New SqlGreska(1801, "Database '" & strBaza & "' already exists. Choose a different database name.")
                    subKreiraj(strBaza)
                Case "DROP"
                    If Not File.Exists(fnDatoteka(strBaza)) Then Throw New SqlGreska(3701, "Cannot drop the database '" & strBaza & "', because it does not exist.")
                    ' Dropping closes every session's connection to the file, the current one
                    ' included, where SQL Server refuses to drop a database in use with error
                    ' 3702.
                    subZatvoriSite(strBaza)
                    File.Delete(fnDatoteka(strBaza))
            End Select
            Return
        End If

        Dim lstIminja As New List(Of String)
        Dim strSqlite As String = SqlPrevod.fnPrevedi(strNaredba, lstIminja)
        Dim mTr As Match = mrgxTransakcija.Match(strNaredba)
        ' Only the keyword reaches SQLite, so a transaction name or a TRANSACTION word after
        ' COMMIT or ROLLBACK is dropped; a BEGIN inside an open transaction fails in SQLite, where
        ' SQL Server nests it.
        If mTr.Success Then strSqlite = If(mTr.Value.StartsWith("B", StringComparison.OrdinalIgnoreCase), "BEGIN", mTr.Value.ToUpperInvariant())
        If gblnTrace Then subLog(mstrBaza & ": " & strNaredba & If(strSqlite <> strNaredba, vbLf & "    as: " & strSqlite, ""))
        Dim strPrvo As String = strSqlite.TrimStart().Split({" "c, vbCr(0), vbLf(0), vbTab(0), "("c}, 2)(0).ToUpperInvariant()
        Using cmd As SqliteCommand = fnKonekcija(mstrBaza).CreateCommand()
            cmd.CommandText = strSqlite
            For Each strIme As String In lstIminja
                Dim obj As Object = Nothing
                If Not dicParametri.TryGetValue(strIme, obj) Then Throw New SqlGreska(137, "Must declare the scalar variable ""@" & strIme & """.")
                cmd.Parameters.Add(New SqliteParameter("@" & strIme, SqlVrednosti.fnZaSqlite(obj)))
            Next
            If gblnTrace AndAlso lstIminja.Count > 0 Then subLog("    with: " & String.Join(", ", lstIminja.Select(Function(x) "@" & x & "=" & If(dicParametri(x) Is Nothing, "NULL", If(TypeOf dicParametri(x) Is Byte(), "(" & CType(dicParametri(x), Byte()).Length & " bytes)", Convert.ToString(dicParametri(x), Globalization.CultureInfo.InvariantCulture))))))
            Using rdr As SqliteDataReader = cmd.ExecuteReader()
                If rdr.FieldCount > 0 Then
                    lngBroj = SqlVrednosti.fnRezultat(rdr, odg)
                    intCmd = &HC1
                Else
                    Select Case strPrvo
                        Case "INSERT" : intCmd = &HC3
                        Case "DELETE" : intCmd = &HC4
                        Case "UPDATE" : intCmd = &HC5
                    End Select
                    If intCmd <> 0 Then lngBroj = Math.Max(rdr.RecordsAffected, 0)
                End If
            End Using
        End Using
    End Sub

    Private Function fnVrednostIliIme(strIzraz As String, dicParametri As Dictionary(Of String, Object)) As String
        If strIzraz.StartsWith("@") OrElse strIzraz.StartsWith("'") OrElse strIzraz.StartsWith("N'") Then Return fnVrednost(strIzraz, dicParametri)
        Return strIzraz
    End Function

    ''' <summary>BACKUP DATABASE: a consistent copy of the SQLite file written to the backup path.</summary>
    Private Sub subBackup(strBaza As String, strPateka As String)
        If Not File.Exists(fnDatoteka(strBaza)) Then Throw New SqlGreska(911, "Database '" & strBaza & "' does not exist.")
        Dim strPapka As String = Path.GetDirectoryName(strPateka)
        If strPapka <> "" AndAlso Not Directory.Exists(strPapka) Then Throw New SqlGreska(3201, "Cannot open backup device '" & strPateka & "'. Operating system error 3(The system cannot find the path specified.).")
        Dim strPrivremena As String = Path.Combine(gstrDataFolder, strBaza & "." & Guid.NewGuid().ToString("N") & ".bak")
        Try
            Using cmd As SqliteCommand = fnKonekcija(strBaza).CreateCommand()
                cmd.CommandText = "VACUUM INTO @Pateka"
                cmd.Parameters.Add(New SqliteParameter("@Pateka", strPrivremena))
                cmd.ExecuteNonQuery()
            End Using
            File.Copy(strPrivremena, strPateka, True)
        Finally
            If File.Exists(strPrivremena) Then File.Delete(strPrivremena)
        End Try
        subLog("backup of " & strBaza & " written to " & strPateka)
    End Sub

    ''' <summary>RESTORE DATABASE: the backup file copied over the database's SQLite file.</summary>
    Private Sub subRestore(strBaza As String, strPateka As String)
        ' Backups are SQLite files written by VACUUM INTO, and RESTORE takes any file passing
        ' SQLite's quick_check, so SQL Server's own backup files cannot be restored.
        Using con As New SqliteConnection("Data Source=" & strPateka & ";Version=3;Read Only=True")
            con.Open()
            Using cmd As SqliteCommand = con.CreateCommand()
                cmd.CommandText = "PRAGMA quick_check"
                If Convert.ToString(cmd.ExecuteScalar()) <> "ok" Then Throw New SqlGreska(3241, "The media family on device '" & strPateka & "' is incorrectly formed.")
            End Using
        End Using
        SyncLock mobjKreiranje
            subZatvoriSite(strBaza)
            mdicKonekcii.Remove(strBaza)
            File.Copy(strPateka, fnDatoteka(strBaza), True)
            If File.Exists(fnDatoteka(strBaza) & "-journal") Then File.Delete(fnDatoteka(strBaza) & "-journal")
        End SyncLock
        subLog("database " & strBaza & " restored from " & strPateka)
    End Sub

    ''' <summary>RESTORE FILELISTONLY: the backup's data and log file, as SQL Server names them.</summary>
    Private Sub subFileList(strPateka As String, odg As TdsOdgovor, ByRef lngBroj As Long)
        ' Only four columns and two rows, the log row sharing the backup's path with size 0, where
        ' SQL Server's FILELISTONLY returns many more columns and the database's real file names.
        Dim lstKoloni As New List(Of SqlKolona) From {
            New SqlKolona With {.Ime = "LogicalName", .Tip = SqlTip.NVarChar, .Dolzina = 128},
            New SqlKolona With {.Ime = "PhysicalName", .Tip = SqlTip.NVarChar, .Dolzina = 260},
            New SqlKolona With {.Ime = "Type", .Tip = SqlTip.NVarChar, .Dolzina = 1},
            New SqlKolona With {.Ime = "Size", .Tip = SqlTip.BigInt}}
        Dim strIme As String = Path.GetFileNameWithoutExtension(strPateka)
        odg.subColMetaData(lstKoloni)
        odg.subRow(lstKoloni, New Object() {strIme, strPateka, "D", New FileInfo(strPateka).Length})
        odg.subRow(lstKoloni, New Object() {strIme & "_log", strPateka, "L", 0L})
        lngBroj = 2
    End Sub

End Class

''' <summary>An error as SQL Server numbers it (911 no such database, 3201 backup device, ...).</summary>
Friend Class SqlGreska
    Inherits Exception
    Friend ReadOnly Broj As Integer
    Friend Sub New(intBroj As Integer, strPoraka As String)
        MyBase.New(strPoraka)
        Broj = intBroj
    End Sub
End Class
