' Stand-in for System.Data.OleDb.OleDbDataReader (Mono's OleDb is not implemented): reads the rows
' of a SQLite result and gives each column the .NET type the Access column has (Long Integer as
' Int32, Byte, Yes/No as Boolean, Date/Time, Text, OLE Object as Byte()).
Imports System.Collections
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly mrdrVnatre As DbDataReader
        Private ReadOnly mconZatvori As OleDbConnection
        Private mblnPrvRed As Boolean
        Private mblnImaPrvRed As Boolean
        Private marrTipovi() As Type
        Private marrImina() As String

        Private Shared ReadOnly mregDatum As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2}(\.\d+)?)?$")

        Private ReadOnly mintZafateni As Integer

        ''' <param name="intZafateni">Rows a statement changed when the inner reader cannot tell
        ''' (Excel sheets); -1 takes the inner reader's count.</param>
        Friend Sub New(rdrVnatre As DbDataReader, conZatvori As OleDbConnection, intZafateni As Integer)
            mrdrVnatre = rdrVnatre
            mconZatvori = conZatvori
            mintZafateni = intZafateni
            subPripremi()
        End Sub

        ''' <summary>Works out the column names and types of the current result.</summary>
        Private Sub subPripremi()
            Dim intN As Integer = mrdrVnatre.FieldCount
            ReDim marrTipovi(intN - 1)
            ReDim marrImina(intN - 1)
            mblnPrvRed = False
            mblnImaPrvRed = False
            If intN = 0 Then Return
            Dim blnBaraRed As Boolean = False
            For i As Integer = 0 To intN - 1
                marrImina(i) = mrdrVnatre.GetName(i)
                marrTipovi(i) = fnTipOdIme(mrdrVnatre.GetDataTypeName(i))
                If marrTipovi(i) Is Nothing Then blnBaraRed = True
            Next
            If blnBaraRed Then
                ' A column that is an expression has no declared type: its first value tells it.
                mblnImaPrvRed = mrdrVnatre.Read()
                mblnPrvRed = True
                For i As Integer = 0 To intN - 1
                    If marrTipovi(i) Is Nothing Then
                        ' A result with no rows, or with a null first value, leaves such a column
                        ' as String; the real provider takes an expression's type from the
                        ' engine's metadata, whatever the data.
                        marrTipovi(i) = GetType(String)
                        If mblnImaPrvRed AndAlso Not mrdrVnatre.IsDBNull(i) Then
                            Dim objV As Object = mrdrVnatre.GetValue(i)
                            If TypeOf objV Is Long OrElse TypeOf objV Is Integer Then
                                marrTipovi(i) = GetType(Integer)
                            ElseIf TypeOf objV Is Double Then
                                marrTipovi(i) = GetType(Double)
                            ElseIf TypeOf objV Is Byte() Then
                                marrTipovi(i) = GetType(Byte())
                            ElseIf TypeOf objV Is DateTime OrElse mregDatum.IsMatch(objV.ToString()) Then
                                marrTipovi(i) = GetType(DateTime)
                            End If
                        End If
                    End If
                Next
            End If
            ' Access names an expression without alias ExprNNNN and a column that two tables share
            ' "Table.Column".
            For i As Integer = 0 To intN - 1
                If marrImina(i).Contains("(") AndAlso fnTipOdIme(mrdrVnatre.GetDataTypeName(i)) Is Nothing Then marrImina(i) = "Expr" & (1000 + i).ToString()
            Next
            For i As Integer = 0 To intN - 1
                For j As Integer = 0 To intN - 1
                    If i <> j AndAlso String.Equals(mrdrVnatre.GetName(i), mrdrVnatre.GetName(j), StringComparison.OrdinalIgnoreCase) Then
                        Try
                            Dim dtSchema As DataTable = mrdrVnatre.GetSchemaTable()
                            Dim strTabela As String = dtSchema.Rows(i)("BaseTableName").ToString()
                            If strTabela <> "" Then marrImina(i) = strTabela & "." & mrdrVnatre.GetName(i)
                        Catch ex As Exception
                        End Try
                        Exit For
                    End If
                Next
            Next
        End Sub

        ''' <summary>The .NET type of a declared Access/SQLite column type; Nothing for none.</summary>
        Private Shared Function fnTipOdIme(strIme As String) As Type
            Dim strT As String = If(strIme, "").ToUpperInvariant()
            Dim intZagrada As Integer = strT.IndexOf("("c)
            If intZagrada >= 0 Then strT = strT.Substring(0, intZagrada)
            Select Case strT.Trim()
                Case "" : Return Nothing
                Case "INTEGER", "INT", "LONG", "COUNTER", "AUTOINCREMENT", "IDENTITY" : Return GetType(Integer)
                Case "BIGINT" : Return GetType(Long)
                Case "SMALLINT", "SHORT" : Return GetType(Short)
                Case "TINYINT", "BYTE" : Return GetType(Byte)
                Case "BIT", "YESNO", "BOOLEAN", "LOGICAL" : Return GetType(Boolean)
                Case "DATETIME", "DATE", "TIME" : Return GetType(DateTime)
                Case "DOUBLE", "FLOAT", "REAL", "NUMERIC" : Return GetType(Double)
                Case "CURRENCY", "MONEY", "DECIMAL" : Return GetType(Decimal)
                Case "BLOB", "IMAGE", "VARBINARY", "LONGBINARY", "BINARY" : Return GetType(Byte())
                Case Else : Return GetType(String)
            End Select
        End Function

        Public Overrides Function Read() As Boolean
            If mblnPrvRed Then
                mblnPrvRed = False
                Return mblnImaPrvRed
            End If
            Return mrdrVnatre.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            If Not mrdrVnatre.NextResult() Then Return False
            subPripremi()
            Return True
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            If mrdrVnatre.IsDBNull(ordinal) Then Return DBNull.Value
            Dim objV As Object
            Try
                objV = mrdrVnatre.GetValue(ordinal)
            Catch ex As FormatException
                ' A date kept as text that SQLite does not read back: the text is parsed below.
                objV = mrdrVnatre.GetString(ordinal)
            End Try
            Return fnPretvori(objV, marrTipovi(ordinal))
        End Function

        ''' <summary>The value as the column's Access type.</summary>
        Friend Shared Function fnPretvori(objV As Object, tip As Type) As Object
            If objV Is Nothing OrElse TypeOf objV Is DBNull Then Return DBNull.Value
            If objV.GetType() Is tip Then Return objV
            Select Case True
                Case tip Is GetType(String)
                    If TypeOf objV Is DateTime Then Return CType(objV, DateTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                    If TypeOf objV Is Byte() Then Return Text.Encoding.UTF8.GetString(CType(objV, Byte()))
                    Return Convert.ToString(objV, CultureInfo.InvariantCulture)
                Case tip Is GetType(DateTime)
                    If TypeOf objV Is String Then Return OleDbAccessSql.fnParseDate(CStr(objV))
                    If TypeOf objV Is Double Then Return DateTime.FromOADate(CDbl(objV))
                    Return Convert.ToDateTime(objV, CultureInfo.InvariantCulture)
                Case tip Is GetType(Boolean)
                    If TypeOf objV Is String Then
                        Dim strV As String = CStr(objV).Trim()
                        Dim dblV As Double
                        If Double.TryParse(strV, NumberStyles.Any, CultureInfo.InvariantCulture, dblV) Then Return dblV <> 0
                        Return String.Equals(strV, "True", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(strV, "Yes", StringComparison.OrdinalIgnoreCase)
                    End If
                    Return Convert.ToDouble(objV, CultureInfo.InvariantCulture) <> 0
                Case tip Is GetType(Byte())
                    Return Text.Encoding.UTF8.GetBytes(objV.ToString())
                Case Else
                    If TypeOf objV Is Boolean Then objV = If(CBool(objV), -1, 0)
                    If TypeOf objV Is String AndAlso CStr(objV).Trim() = "" Then Return DBNull.Value
                    Return Convert.ChangeType(objV, tip, CultureInfo.InvariantCulture)
            End Select
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim intN As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To intN - 1
                values(i) = GetValue(i)
            Next
            Return intN
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return marrTipovi(ordinal)
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return marrImina(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            For i As Integer = 0 To marrImina.Length - 1
                If String.Equals(marrImina(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return mrdrVnatre.GetOrdinal(name)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            ' This gives the .NET type name, such as "Int32" or "String", where the real reader
            ' returns OLE DB type names such as "DBTYPE_I4".
            Return marrTipovi(ordinal).Name
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Dim dtSchema As DataTable = mrdrVnatre.GetSchemaTable()
            If dtSchema IsNot Nothing AndAlso dtSchema.Columns.Contains("DataType") Then
                For i As Integer = 0 To Math.Min(dtSchema.Rows.Count, FieldCount) - 1
                    dtSchema.Rows(i)("DataType") = marrTipovi(i)
                    dtSchema.Rows(i)("ColumnName") = marrImina(i)
                Next
            End If
            Return dtSchema
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return marrTipovi.Length
            End Get
        End Property

        Default Public Overloads Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overloads Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                If mblnPrvRed Then Return mblnImaPrvRed
                Return mrdrVnatre.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mrdrVnatre.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                If mintZafateni >= 0 Then Return mintZafateni
                Return mrdrVnatre.RecordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Sub Close()
            mrdrVnatre.Close()
            If mconZatvori IsNot Nothing Then mconZatvori.Close()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        ''' <summary>
        ''' This getter and the other typed ones below convert the value through fnPretvori, so a
        ''' Text column holding "1" gives True here; the real reader throws InvalidCastException
        ''' when the column's type is not the one asked for.
        ''' </summary>
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return CBool(fnPretvori(GetValue(ordinal), GetType(Boolean)))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return CByte(fnPretvori(GetValue(ordinal), GetType(Byte)))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Dim arrB() As Byte = CType(fnPretvori(GetValue(ordinal), GetType(Byte())), Byte())
            If buffer Is Nothing Then Return arrB.Length
            ' A Text column is turned into its UTF-8 bytes here, while the real GetBytes throws
            ' InvalidCastException for a column that is not binary.
            Dim intN As Integer = CInt(Math.Max(0, Math.Min(length, arrB.Length - dataOffset)))
            Array.Copy(arrB, dataOffset, buffer, bufferOffset, intN)
            Return intN
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return GetString(ordinal)(0)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Dim strV As String = GetString(ordinal)
            If buffer Is Nothing Then Return strV.Length
            Dim intN As Integer = CInt(Math.Max(0, Math.Min(length, strV.Length - dataOffset)))
            strV.CopyTo(CInt(dataOffset), buffer, bufferOffset, intN)
            Return intN
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return CDate(fnPretvori(GetValue(ordinal), GetType(DateTime)))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return CDec(fnPretvori(GetValue(ordinal), GetType(Decimal)))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return CDbl(fnPretvori(GetValue(ordinal), GetType(Double)))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return CSng(fnPretvori(GetValue(ordinal), GetType(Single)))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            ' The GUID is parsed from the column's text, so a value that is not in GUID format
            ' throws FormatException; the real reader returns a stored GUID column directly.
            Return New Guid(GetString(ordinal))
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return CShort(fnPretvori(GetValue(ordinal), GetType(Short)))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return CInt(fnPretvori(GetValue(ordinal), GetType(Integer)))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return CLng(fnPretvori(GetValue(ordinal), GetType(Long)))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return CStr(fnPretvori(GetValue(ordinal), GetType(String)))
        End Function

    End Class

End Namespace
