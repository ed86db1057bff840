' Part of the SQL Server stand-in: values between TDS and SQLite. Dates are kept in the SQLite
' files as text "yyyy-MM-dd HH:mm:ss" (the form the Access stand-in keeps too), so text order is
' time order; a result column takes the SQL Server type its declared SQLite type names, or, for a
' computed column, the type its values show.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Friend NotInheritable Class SqlVrednosti

    Friend Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
    Private Shared ReadOnly marrFormati As String() = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss",
        "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm", "yyyy-MM-dd HH:mm", "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt",
        "M/d/yyyy H:mm", "H:mm:ss", "H:mm"}
    Private Shared ReadOnly mrgxDatum As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}(:\d{2}(\.\d+)?)?)?$")

    Friend Shared Function fnDatumTekst(d As Date) As String
        If d.Millisecond = 0 Then Return d.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
        Return d.ToString(DATE_FORMAT & ".fff", CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function fnParseDatum(strTekst As String, ByRef d As Date) As Boolean
        strTekst = strTekst.Trim()
        If Date.TryParseExact(strTekst, marrFormati, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault, d) Then
            If d.Year = 1 AndAlso d.Month = 1 AndAlso d.Day = 1 Then d = New Date(1900, 1, 1) + d.TimeOfDay
            Return True
        End If
        Return Date.TryParse(strTekst, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d)
    End Function

    ''' <summary>A parameter value as SQLite keeps it.</summary>
    Friend Shared Function fnZaSqlite(obj As Object) As Object
        If obj Is Nothing Then Return DBNull.Value
        If TypeOf obj Is Boolean Then Return If(CBool(obj), 1L, 0L)
        If TypeOf obj Is Date Then Return fnDatumTekst(CDate(obj))
        Return obj
    End Function

    Private Shared Function fnTipOdDeklaracija(strDekl As String, kol As SqlKolona) As Boolean
        Dim s As String = strDekl.ToLowerInvariant()
        If s = "" Then Return False
        If s.Contains("bigint") Then
            kol.Tip = SqlTip.BigInt
        ElseIf s.Contains("smallint") Then
            kol.Tip = SqlTip.SmallInt
        ElseIf s.Contains("tinyint") Then
            kol.Tip = SqlTip.TinyInt
        ElseIf s.Contains("bit") OrElse s.Contains("bool") Then
            kol.Tip = SqlTip.Bit
        ElseIf s.Contains("int") Then
            kol.Tip = SqlTip.Int
        ElseIf s.Contains("real") AndAlso Not s.Contains("double") Then
            kol.Tip = SqlTip.Real
        ElseIf s.Contains("double") OrElse s.Contains("float") OrElse s.Contains("dec") OrElse s.Contains("num") OrElse s.Contains("money") Then
            kol.Tip = SqlTip.Float
        ElseIf s.Contains("date") OrElse s.Contains("time") Then
            kol.Tip = SqlTip.DateTime
        ElseIf s.Contains("blob") OrElse s.Contains("binary") OrElse s.Contains("image") Then
            kol.Tip = SqlTip.VarBinary
        ElseIf s.Contains("char") OrElse s.Contains("text") OrElse s.Contains("clob") Then
            kol.Tip = SqlTip.NVarChar
            Dim m As Match = Regex.Match(s, "\(\s*(\d+)\s*\)")
            kol.Dolzina = If(m.Success, Integer.Parse(m.Groups(1).Value), -1)
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>The type of a computed column, from the values it holds.</summary>
    Private Shared Sub subTipOdVrednosti(kol As SqlKolona, lstRedovi As List(Of Object()), i As Integer)
        Dim blnInt, blnReal, blnTekst, blnBlob As Boolean
        Dim blnSiteDatumi As Boolean = True
        Dim blnGolem As Boolean
        For Each arr As Object() In lstRedovi
            Dim v As Object = arr(i)
            If v Is Nothing Then Continue For
            If TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte OrElse TypeOf v Is Boolean Then
                blnInt = True
                If TypeOf v Is Long AndAlso (CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue) Then blnGolem = True
            ElseIf TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then
                blnReal = True
            ElseIf TypeOf v Is Byte() Then
                blnBlob = True
            ElseIf TypeOf v Is Date Then
            Else
                blnTekst = True
                If Not mrgxDatum.IsMatch(CStr(v)) Then blnSiteDatumi = False
            End If
        Next
        If blnBlob Then
            kol.Tip = SqlTip.VarBinary
        ElseIf blnTekst Then
            kol.Tip = If(blnSiteDatumi AndAlso Not blnInt AndAlso Not blnReal, SqlTip.DateTime, SqlTip.NVarChar)
        ElseIf blnReal Then
            kol.Tip = SqlTip.Float
        ElseIf blnInt Then
            kol.Tip = If(blnGolem, SqlTip.BigInt, SqlTip.Int)
        Else
            kol.Tip = If(lstRedovi.Any(Function(a) TypeOf a(i) Is Date), SqlTip.DateTime, SqlTip.NVarChar)
        End If
    End Sub

    Private Shared Function fnProcitaj(rdr As SqliteDataReader, i As Integer) As Object
        Try
            If rdr.IsDBNull(i) Then Return Nothing
            Return rdr.GetValue(i)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>A value put into the column's type; Nothing for NULL or what does not convert.</summary>
    Private Shared Function fnVoTip(v As Object, kol As SqlKolona) As Object
        ' A value that will not convert is sent as NULL in this stub, whereas SQL Server raises a
        ' conversion error instead of returning the row.
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        Try
            Select Case kol.Tip
                Case SqlTip.Int, SqlTip.BigInt, SqlTip.SmallInt, SqlTip.TinyInt
                    If TypeOf v Is String Then Return CLng(Double.Parse(CStr(v), CultureInfo.InvariantCulture))
                    Return Convert.ToInt64(v, CultureInfo.InvariantCulture)
                Case SqlTip.Bit
                    If TypeOf v Is String Then
                        Dim s As String = CStr(v).Trim()
                        Return s = "1" OrElse String.Equals(s, "true", StringComparison.OrdinalIgnoreCase) OrElse s = "-1"
                    End If
                    Return Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0
                Case SqlTip.Float, SqlTip.Real
                    If TypeOf v Is String Then Return Double.Parse(CStr(v), CultureInfo.InvariantCulture)
                    Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                Case SqlTip.DateTime
                    If TypeOf v Is Date Then Return v
                    Dim d As Date
                    If fnParseDatum(Convert.ToString(v, CultureInfo.InvariantCulture), d) Then Return d
                    Return Nothing
                Case SqlTip.NVarChar
                    If TypeOf v Is Date Then Return fnDatumTekst(CDate(v))
                    If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
                    If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                    Return Convert.ToString(v, CultureInfo.InvariantCulture)
                Case Else
                    If TypeOf v Is Byte() Then Return v
                    Return Encoding.UTF8.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture))
            End Select
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>Writes the reader's rows as a result set; returns the row count.</summary>
    Friend Shared Function fnRezultat(rdr As SqliteDataReader, odg As TdsOdgovor) As Long
        Dim lstKoloni As New List(Of SqlKolona)
        Dim lstDeklarirani As New List(Of Boolean)
        For i As Integer = 0 To rdr.FieldCount - 1
            Dim strIme As String = rdr.GetName(i)
            ' SQL Server gives a computed column without alias no name.
            If strIme.IndexOfAny({"("c, " "c, "'"c, "*"c, "+"c}) >= 0 Then strIme = ""
            Dim kol As New SqlKolona With {.Ime = strIme, .Tip = SqlTip.NVarChar}
            Dim strDekl As String = ""
            Try
                strDekl = rdr.GetDataTypeName(i)
            Catch
            End Try
            lstDeklarirani.Add(fnTipOdDeklaracija(If(strDekl, ""), kol))
            lstKoloni.Add(kol)
        Next
        Dim lstRedovi As New List(Of Object())
        Do While rdr.Read()
            Dim arr(rdr.FieldCount - 1) As Object
            For i As Integer = 0 To rdr.FieldCount - 1
                arr(i) = fnProcitaj(rdr, i)
            Next
            lstRedovi.Add(arr)
        Loop
        For i As Integer = 0 To lstKoloni.Count - 1
            If Not lstDeklarirani(i) Then subTipOdVrednosti(lstKoloni(i), lstRedovi, i)
            If lstKoloni(i).Tip = SqlTip.Int AndAlso lstRedovi.Any(Function(a) a(i) IsNot Nothing AndAlso Not TypeOf a(i) Is String AndAlso Not TypeOf a(i) Is Byte() AndAlso Math.Abs(Convert.ToDouble(a(i))) > Integer.MaxValue) Then lstKoloni(i).Tip = SqlTip.BigInt
        Next
        odg.subColMetaData(lstKoloni)
        For Each arr As Object() In lstRedovi
            For i As Integer = 0 To lstKoloni.Count - 1
                arr(i) = fnVoTip(arr(i), lstKoloni(i))
            Next
            odg.subRow(lstKoloni, arr)
        Next
        Return lstRedovi.Count
    End Function

End Class
