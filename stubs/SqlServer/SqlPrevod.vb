' Part of the SQL Server stand-in: T-SQL as the programs send it, put into SQLite SQL. Handled:
' N'text', dbo. prefixes, TOP n (as LIMIT n), CONVERT/CAST with dates and styles, GETDATE(),
' SCOPE_IDENTITY(), @@IDENTITY, @@ROWCOUNT, ISNULL, LEN, DATEADD/DATEDIFF/DATEPART, YEAR/MONTH/DAY,
' SUBSTRING, CHARINDEX, LEFT, RIGHT, table hints, DELETE without FROM, and + next to text as ||.
' [bracketed] names and @name parameters are kept: SQLite takes both as they are.
Imports System.Globalization

Friend NotInheritable Class SqlPrevod

    Private Enum Vid
        Prazno
        Tekst
        Ime
        Parametar
        Broj
        Otvori
        Zatvori
        Zapirka
        Znak
    End Enum

    Private Structure Token
        Friend V As Vid
        Friend T As String
        Friend Zagradeno As Boolean
        Friend Function Gore() As String
            Return If(V = Vid.Ime AndAlso Not Zagradeno, T.ToUpperInvariant(), "")
        End Function
    End Structure

    ''' <summary>Splits a batch at ";" and at GO lines, outside text, names and comments.</summary>
    Friend Shared Function fnPodeli(strSql As String) As List(Of String)
        Dim lst As New List(Of String)
        Dim sb As New StringBuilder()
        Dim i As Integer = 0
        Do While i < strSql.Length
            Dim c As Char = strSql(i)
            If c = "'"c OrElse c = "["c OrElse c = """"c Then
                Dim cKraj As Char = If(c = "["c, "]"c, c)
                Dim j As Integer = Math.Min(fnKrajNaNavodnik(strSql, i + 1, cKraj), strSql.Length - 1)
                sb.Append(strSql, i, j - i + 1)
                i = j + 1
            ElseIf c = "-"c AndAlso i + 1 < strSql.Length AndAlso strSql(i + 1) = "-"c Then
                Do While i < strSql.Length AndAlso strSql(i) <> vbLf(0)
                    i += 1
                Loop
            ElseIf c = "/"c AndAlso i + 1 < strSql.Length AndAlso strSql(i + 1) = "*"c Then
                Dim j As Integer = strSql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(j < 0, strSql.Length, j + 2)
                sb.Append(" "c)
            ElseIf c = ";"c Then
                subDodadi(lst, sb)
                i += 1
            ElseIf (c = "G"c OrElse c = "g"c) AndAlso (i = 0 OrElse strSql(i - 1) = vbLf(0)) AndAlso i + 1 < strSql.Length AndAlso Char.ToUpperInvariant(strSql(i + 1)) = "O"c AndAlso (i + 2 >= strSql.Length OrElse Char.IsWhiteSpace(strSql(i + 2))) Then
                subDodadi(lst, sb)
                i += 2
            Else
                sb.Append(c)
                i += 1
            End If
        Loop
        subDodadi(lst, sb)
        Return lst
    End Function

    ''' <summary>The index of the quote that closes text begun before j (a doubled quote stays inside).</summary>
    Private Shared Function fnKrajNaNavodnik(s As String, j As Integer, cKraj As Char) As Integer
        Do While j < s.Length
            If s(j) = cKraj Then
                If j + 1 < s.Length AndAlso s(j + 1) = cKraj Then
                    j += 1
                Else
                    Exit Do
                End If
            End If
            j += 1
        Loop
        Return j
    End Function

    Private Shared Sub subDodadi(lst As List(Of String), sb As StringBuilder)
        Dim s As String = sb.ToString().Trim()
        If s <> "" Then lst.Add(s)
        sb.Clear()
    End Sub

    Private Shared Function fnTokeni(s As String) As List(Of Token)
        Dim lst As New List(Of Token)
        Dim i As Integer = 0
        Do While i < s.Length
            Dim c As Char = s(i)
            Dim t As New Token()
            Dim j As Integer = i + 1
            If Char.IsWhiteSpace(c) Then
                Do While j < s.Length AndAlso Char.IsWhiteSpace(s(j))
                    j += 1
                Loop
                t.V = Vid.Prazno : t.T = " "
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso j < s.Length AndAlso s(j) = "'"c AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(s(i - 1)) OrElse s(i - 1) = "_"c))) Then
                Dim intPocetok As Integer = If(c = "'"c, i, i + 1)
                j = Math.Min(fnKrajNaNavodnik(s, intPocetok + 1, "'"c) + 1, s.Length)
                t.V = Vid.Tekst : t.T = s.Substring(intPocetok, j - intPocetok)
            ElseIf c = "["c OrElse c = """"c Then
                Dim cKraj As Char = If(c = "["c, "]"c, """"c)
                Do While j < s.Length AndAlso s(j) <> cKraj
                    j += 1
                Loop
                j = Math.Min(j + 1, s.Length)
                t.V = Vid.Ime : t.T = s.Substring(i, j - i) : t.Zagradeno = True
            ElseIf c = "@"c Then
                Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "@"c OrElse s(j) = "#"c OrElse s(j) = "$"c)
                    j += 1
                Loop
                t.V = Vid.Parametar : t.T = s.Substring(i, j - i)
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "$"c OrElse s(j) = "#"c)
                    j += 1
                Loop
                t.V = Vid.Ime : t.T = s.Substring(i, j - i)
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < s.Length AndAlso Char.IsDigit(s(j))) Then
                Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "."c)
                    j += 1
                Loop
                t.V = Vid.Broj : t.T = s.Substring(i, j - i)
            ElseIf c = "("c Then
                t.V = Vid.Otvori : t.T = "("
            ElseIf c = ")"c Then
                t.V = Vid.Zatvori : t.T = ")"
            ElseIf c = ","c Then
                t.V = Vid.Zapirka : t.T = ","
            Else
                If j < s.Length AndAlso "<>=!".IndexOf(c) >= 0 AndAlso "<>=".IndexOf(s(j)) >= 0 Then j += 1
                t.V = Vid.Znak : t.T = s.Substring(i, j - i)
            End If
            lst.Add(t)
            i = j
        Loop
        Return lst
    End Function

    ''' <summary>Puts one T-SQL statement into SQLite SQL; the @names it uses go into lstIminja.</summary>
    Friend Shared Function fnPrevedi(strNaredba As String, lstIminja As List(Of String)) As String
        Dim lst As List(Of Token) = fnTokeni(strNaredba)
        Dim strRezultat As String = fnIzrazi(lst, 0, lst.Count, lstIminja)
        ' DELETE table WHERE ... (FROM left out) is T-SQL only.
        Dim lstZbor As List(Of Token) = lst.Where(Function(x) x.V <> Vid.Prazno).ToList()
        If lstZbor.Count >= 2 AndAlso lstZbor(0).Gore() = "DELETE" AndAlso lstZbor(1).Gore() <> "FROM" Then
            strRezultat = "DELETE FROM " & strRezultat.TrimStart().Substring(6).TrimStart()
        End If
        Return strRezultat
    End Function

    Private Shared Function fnSledno(lst As List(Of Token), i As Integer, intKraj As Integer) As Integer
        Do While i < intKraj AndAlso lst(i).V = Vid.Prazno
            i += 1
        Loop
        Return i
    End Function

    Private Shared Function fnPrethodno(lst As List(Of Token), i As Integer, intPocetok As Integer) As Integer
        i -= 1
        Do While i >= intPocetok AndAlso lst(i).V = Vid.Prazno
            i -= 1
        Loop
        Return i
    End Function

    ''' <summary>The index of the ")" that closes the "(" at i.</summary>
    Private Shared Function fnZatvora(lst As List(Of Token), i As Integer, intKraj As Integer) As Integer
        Dim intDlabocina As Integer = 0
        For j As Integer = i To intKraj - 1
            If lst(j).V = Vid.Otvori Then intDlabocina += 1
            If lst(j).V = Vid.Zatvori Then
                intDlabocina -= 1
                If intDlabocina = 0 Then Return j
            End If
        Next
        Return intKraj
    End Function

    ''' <summary>The arguments between the "(" at i and its ")", as (start, end) ranges.</summary>
    Private Shared Function fnArgumenti(lst As List(Of Token), i As Integer, intZatvora As Integer) As List(Of Integer())
        Dim lstArg As New List(Of Integer())
        Dim intPocetok As Integer = i + 1
        Dim intDlabocina As Integer = 0
        For j As Integer = i + 1 To intZatvora - 1
            If lst(j).V = Vid.Otvori Then intDlabocina += 1
            If lst(j).V = Vid.Zatvori Then intDlabocina -= 1
            If lst(j).V = Vid.Zapirka AndAlso intDlabocina = 0 Then
                lstArg.Add({intPocetok, j})
                intPocetok = j + 1
            End If
        Next
        lstArg.Add({intPocetok, intZatvora})
        Return lstArg
    End Function

    Private Shared Function fnTekst(lst As List(Of Token), intPocetok As Integer, intKraj As Integer) As String
        Dim sb As New StringBuilder()
        For j As Integer = intPocetok To intKraj - 1
            sb.Append(lst(j).T)
        Next
        Return sb.ToString().Trim()
    End Function

    Private Shared Function fnNavodnici(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ''' <summary>Translates tokens [intPocetok, intKraj); a TOP at this level becomes a LIMIT at its end.</summary>
    Private Shared Function fnIzrazi(lst As List(Of Token), intPocetok As Integer, intKraj As Integer, lstIminja As List(Of String)) As String
        Dim sb As New StringBuilder()
        Dim strLimit As String = Nothing
        Dim i As Integer = intPocetok
        Do While i < intKraj
            Dim t As Token = lst(i)
            Dim strGore As String = t.Gore()
            Select Case t.V
                Case Vid.Otvori
                    Dim k As Integer = fnZatvora(lst, i, intKraj)
                    sb.Append("(").Append(fnIzrazi(lst, i + 1, k, lstIminja)).Append(")")
                    i = k + 1
                    Continue Do
                Case Vid.Tekst
                    sb.Append(fnDatumLiteral(t.T))
                Case Vid.Parametar
                    Select Case t.T.ToUpperInvariant()
                        Case "@@IDENTITY" : sb.Append("last_insert_rowid()")
                        Case "@@ROWCOUNT" : sb.Append("changes()")
                        Case Else
                            Dim strIme As String = t.T.Substring(1)
                            If Not lstIminja.Contains(strIme, StringComparer.OrdinalIgnoreCase) Then lstIminja.Add(strIme)
                            sb.Append("@").Append(lstIminja.First(Function(x) String.Equals(x, strIme, StringComparison.OrdinalIgnoreCase)))
                    End Select
                Case Vid.Znak
                    ' Concatenation is chosen only when a neighbour is a text literal, not by
                    ' operand types as in SQL Server. So name + name over two text columns stays
                    ' +, which SQLite treats as numeric addition.
                    If t.T = "+" Then
                        Dim p As Integer = fnPrethodno(lst, i, intPocetok)
                        Dim n As Integer = fnSledno(lst, i + 1, intKraj)
                        If (p >= intPocetok AndAlso lst(p).V = Vid.Tekst) OrElse (n < intKraj AndAlso lst(n).V = Vid.Tekst) Then
                            sb.Append("||")
                        Else
                            sb.Append("+")
                        End If
                    Else
                        sb.Append(t.T)
                    End If
                Case Vid.Ime
                    Dim n As Integer = fnSledno(lst, i + 1, intKraj)
                    ' dbo.Table and [dbo].[Table]: SQLite has no schema of that name.
                    If (strGore = "DBO" OrElse (t.Zagradeno AndAlso t.T.Equals("[dbo]", StringComparison.OrdinalIgnoreCase))) AndAlso n < intKraj AndAlso lst(n).T = "." Then
                        i = n + 1
                        Continue Do
                    End If
                    If strGore = "TOP" Then
                        Dim p As Integer = fnPrethodno(lst, i, intPocetok)
                        If p >= intPocetok AndAlso (lst(p).Gore() = "SELECT" OrElse lst(p).Gore() = "DISTINCT") AndAlso n < intKraj Then
                            If lst(n).V = Vid.Otvori Then
                                Dim k As Integer = fnZatvora(lst, n, intKraj)
                                strLimit = fnIzrazi(lst, n + 1, k, lstIminja)
                                i = k + 1
                            Else
                                strLimit = lst(n).T
                                i = n + 1
                            End If
                            Dim q As Integer = fnSledno(lst, i, intKraj)
                            ' PERCENT is dropped, so TOP 10 PERCENT returns 10 rows here rather
                            ' than a tenth of them as in SQL Server. TOP after UPDATE or DELETE is
                            ' left as written.
                            If q < intKraj AndAlso lst(q).Gore() = "PERCENT" Then i = q + 1
                            Continue Do
                        End If
                    End If
                    If strGore = "WITH" AndAlso n < intKraj AndAlso lst(n).V = Vid.Otvori Then
                        Dim k As Integer = fnZatvora(lst, n, intKraj)
                        Dim strHint As String = fnTekst(lst, n + 1, k).ToUpperInvariant()
                        If strHint.Contains("NOLOCK") OrElse strHint.Contains("ROWLOCK") OrElse strHint.Contains("UPDLOCK") OrElse strHint.Contains("READPAST") OrElse strHint.Contains("HOLDLOCK") OrElse strHint.Contains("TABLOCK") Then
                            i = k + 1
                            Continue Do
                        End If
                    End If
                    If strGore = "CURRENT_TIMESTAMP" Then
                        sb.Append("datetime('now','localtime')")
                        i += 1
                        Continue Do
                    End If
                    If n < intKraj AndAlso lst(n).V = Vid.Otvori AndAlso strGore <> "" Then
                        Dim k As Integer = fnZatvora(lst, n, intKraj)
                        Dim strFunkcija As String = fnFunkcija(strGore, lst, n, k, lstIminja)
                        If strFunkcija IsNot Nothing Then
                            sb.Append(strFunkcija)
                            i = k + 1
                            Continue Do
                        End If
                    End If
                    sb.Append(t.T)
                Case Else
                    sb.Append(t.T)
            End Select
            i += 1
        Loop
        If strLimit IsNot Nothing Then sb.Append(" LIMIT ").Append(strLimit)
        Return sb.ToString()
    End Function

    Private Shared ReadOnly mrgxDatumLiteral As New Text.RegularExpressions.Regex("^'(\d{4}-\d{1,2}-\d{1,2}|\d{1,2}/\d{1,2}/\d{4})( \d{1,2}:\d{2}(:\d{2}(\.\d{1,3})?)?)?'$")

    ''' <summary>
    ''' A date written as text ('2024-01-05', '1/5/2024 08:00') in the form the files keep dates in,
    ''' so that it compares with a datetime column as SQL Server converts it ('2024-01-05 00:00:00').
    ''' </summary>
    Private Shared Function fnDatumLiteral(strLiteral As String) As String
        ' Every text literal shaped like a date is rewritten wherever it stands. SQL Server keeps
        ' '1/5/2024' as typed when it goes into a varchar column, but here the stored text takes
        ' the normalized form.
        If Not mrgxDatumLiteral.IsMatch(strLiteral) Then Return strLiteral
        Dim d As Date
        If Not SqlVrednosti.fnParseDatum(strLiteral.Trim("'"c), d) Then Return strLiteral
        Return fnNavodnici(SqlVrednosti.fnDatumTekst(d))
    End Function

    ''' <summary>A T-SQL function call (name, "(" at n, ")" at k) in SQLite; Nothing to keep it as it is.</summary>
    Private Shared Function fnFunkcija(strIme As String, lst As List(Of Token), n As Integer, k As Integer, lstIminja As List(Of String)) As String
        Dim lstArg As List(Of Integer()) = fnArgumenti(lst, n, k)
        Dim arg = Function(x As Integer) fnIzrazi(lst, lstArg(x)(0), lstArg(x)(1), lstIminja).Trim()
        Select Case strIme
            Case "GETDATE", "SYSDATETIME"
                Return "datetime('now','localtime')"
            Case "GETUTCDATE", "SYSUTCDATETIME"
                Return "datetime('now')"
            ' IDENT_CURRENT's table argument is ignored. SQL Server gives the last identity of
            ' that table from any session, while this stub gives the connection's last inserted
            ' rowid.
            Case "SCOPE_IDENTITY", "IDENT_CURRENT"
                Return "last_insert_rowid()"
            ' SQL Server's uniqueidentifier reads as 36 characters with hyphens. This gives 32
            ' lowercase hex digits with no hyphens.
            Case "NEWID"
                Return "lower(hex(randomblob(16)))"
            Case "ISNULL"
                Return "ifnull(" & arg(0) & ", " & arg(1) & ")"
            Case "LEN"
                Return "length(rtrim(" & arg(0) & "))"
            Case "SUBSTRING"
                Return "substr(" & arg(0) & ", " & arg(1) & ", " & arg(2) & ")"
            ' A third start-position argument of CHARINDEX is dropped, so the search always begins
            ' at the first character.
            Case "CHARINDEX"
                Return "instr(" & arg(1) & ", " & arg(0) & ")"
            Case "LEFT"
                Return "substr(" & arg(0) & ", 1, " & arg(1) & ")"
            Case "RIGHT"
                Return "substr(" & arg(0) & ", -(" & arg(1) & "))"
            Case "YEAR"
                Return "CAST(strftime('%Y', TSQL_DATETIME(" & arg(0) & ", 0)) AS INTEGER)"
            Case "MONTH"
                Return "CAST(strftime('%m', TSQL_DATETIME(" & arg(0) & ", 0)) AS INTEGER)"
            Case "DAY"
                Return "CAST(strftime('%d', TSQL_DATETIME(" & arg(0) & ", 0)) AS INTEGER)"
            Case "DATEADD"
                Return "TSQL_DATEADD(" & fnNavodnici(fnTekst(lst, lstArg(0)(0), lstArg(0)(1))) & ", " & arg(1) & ", " & arg(2) & ")"
            Case "DATEDIFF"
                Return "TSQL_DATEDIFF(" & fnNavodnici(fnTekst(lst, lstArg(0)(0), lstArg(0)(1))) & ", " & arg(1) & ", " & arg(2) & ")"
            ' DATENAME returns the part as a number here. SQL Server returns a string, for example
            ' the month's name for month.
            Case "DATEPART", "DATENAME"
                Return "TSQL_DATEPART(" & fnNavodnici(fnTekst(lst, lstArg(0)(0), lstArg(0)(1))) & ", " & arg(1) & ")"
            ' TRY_CONVERT and TRY_CAST are treated as CONVERT and CAST. For int targets, SQLite
            ' turns unreadable text into 0, where SQL Server's TRY_ forms give NULL.
            Case "CONVERT", "TRY_CONVERT"
                Dim strTip As String = fnTekst(lst, lstArg(0)(0), lstArg(0)(1))
                Dim strStil As String = If(lstArg.Count > 2, fnTekst(lst, lstArg(2)(0), lstArg(2)(1)), "")
                Return fnKonverzija(strTip, lst, lstArg(1), arg(1), strStil)
            Case "CAST", "TRY_CAST"
                For j As Integer = n + 1 To k - 1
                    If lst(j).Gore() = "AS" Then
                        Return fnKonverzija(fnTekst(lst, j + 1, k), lst, {n + 1, j}, fnIzrazi(lst, n + 1, j, lstIminja).Trim(), "")
                    End If
                Next
                Return Nothing
        End Select
        Return Nothing
    End Function

    ''' <summary>CONVERT(type, expr[, style]) and CAST(expr AS type).</summary>
    Private Shared Function fnKonverzija(strTip As String, lst As List(Of Token), arrIzraz As Integer(), strIzraz As String, strStil As String) As String
        Dim strT As String = strTip.ToLowerInvariant().Replace(" ", "")
        Dim intDolzina As Integer = -1
        Dim intZagrada As Integer = strT.IndexOf("("c)
        If intZagrada > 0 Then
            Integer.TryParse(strT.Substring(intZagrada + 1).TrimEnd(")"c), intDolzina)
            strT = strT.Substring(0, intZagrada)
        End If
        Dim intStil As Integer = -1
        If strStil <> "" Then Integer.TryParse(strStil, intStil)
        Select Case strT
            Case "datetime", "smalldatetime", "datetime2", "date"
                Dim intSamoDatum As Integer = If(strT = "date", 1, 0)
                ' A literal is read here, in the style given: the file keeps dates as text.
                Dim i As Integer = fnSledno(lst, arrIzraz(0), arrIzraz(1))
                If i < arrIzraz(1) AndAlso lst(i).V = Vid.Tekst AndAlso fnSledno(lst, i + 1, arrIzraz(1)) >= arrIzraz(1) Then
                    Dim d As Date
                    Dim strLit As String = lst(i).T.Substring(1, lst(i).T.Length - 2).Replace("''", "'")
                    If SqlFunkcii.fnDatumSoStil(strLit, intStil, d) Then
                        If intSamoDatum = 1 Then d = d.Date
                        Return fnNavodnici(SqlVrednosti.fnDatumTekst(d))
                    End If
                End If
                Return "TSQL_DATETIME(" & strIzraz & ", " & intSamoDatum.ToString() & ")"
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext"
                Dim strT2 As String
                If intStil >= 0 Then
                    strT2 = "TSQL_FORMAT(" & strIzraz & ", " & intStil.ToString() & ")"
                Else
                    strT2 = "CAST(" & strIzraz & " AS TEXT)"
                End If
                ' With no length given, SQL Server's CONVERT and CAST to varchar default to 30
                ' characters. This stub does not cut the text at all.
                If intDolzina > 0 Then strT2 = "substr(" & strT2 & ", 1, " & intDolzina.ToString() & ")"
                Return strT2
            ' bit becomes a plain integer, so CAST(5 AS bit) stays 5 here, where SQL Server gives
            ' 1.
            Case "int", "bigint", "smallint", "tinyint", "bit"
                Return "CAST(" & strIzraz & " AS INTEGER)"
            ' decimal, numeric and money become REAL here, which is binary floating point, so
            ' values that SQL Server keeps exact may round.
            Case "float", "real", "decimal", "numeric", "money"
                Return "CAST(" & strIzraz & " AS REAL)"
            Case "varbinary", "binary", "image"
                Return "CAST(" & strIzraz & " AS BLOB)"
        End Select
        ' Any other type, such as time or uniqueidentifier, leaves the expression unconverted
        ' here, unlike SQL Server.
        Return strIzraz
    End Function

End Class
