' Part of the Access database stand-in (System.Data.OleDb over SQLite): puts the Access-only SQL
' that the programs send into SQLite SQL, stores parameter values the way the SQLite files keep
' them, and gives SQLite the Access function Format(value, format).
Imports System.Globalization
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class OleDbAccessSql

        ''' <summary>Dates are kept as text in this form, so text order is time order.</summary>
        Friend Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

        Private Shared mblnFunctions As Boolean
        Private Shared ReadOnly mobjLock As New Object

        Private Shared ReadOnly marrAccessDates() As String = {"M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "M/d/yyyy H:mm", "M/d/yyyy",
            "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "H:mm:ss", "H:mm"}

        ''' <summary>
        ''' Access SQL to SQLite SQL, outside 'text' and [names]: #date# literals become 'yyyy-MM-dd
        ''' HH:mm:ss' text, and @name parameter marks become "?" (Access binds both by position);
        ''' [Table.Column] becomes [Table].[Column].
        ''' </summary>
        Friend Shared Function fnTranslate(strSql As String) As String
            If strSql Is Nothing Then Return ""
            Dim sb As New StringBuilder(strSql.Length + 16)
            Dim i As Integer = 0
            Do While i < strSql.Length
                Dim c As Char = strSql(i)
                Select Case c
                    Case "'"c
                        Dim j As Integer = strSql.IndexOf("'"c, i + 1)
                        If j < 0 Then j = strSql.Length - 1
                        sb.Append(strSql, i, j - i + 1)
                        i = j + 1
                    Case "["c
                        ' Access reads [Table.Column] as the column of that table.
                        Dim j As Integer = strSql.IndexOf("]"c, i + 1)
                        If j < 0 Then j = strSql.Length - 1
                        sb.Append("["c).Append(strSql.Substring(i + 1, j - i - 1).Replace(".", "].[")).Append("]"c)
                        i = j + 1
                    Case "#"c
                        Dim j As Integer = strSql.IndexOf("#"c, i + 1)
                        Dim dateV As DateTime
                        If j > i AndAlso DateTime.TryParseExact(strSql.Substring(i + 1, j - i - 1).Trim(), marrAccessDates, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, dateV) Then
                            sb.Append("'"c).Append(dateV.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)).Append("'"c)
                            i = j + 1
                        Else
                            sb.Append(c)
                            i += 1
                        End If
                    Case "@"c
                        Dim j As Integer = i + 1
                        Do While j < strSql.Length AndAlso (Char.IsLetterOrDigit(strSql(j)) OrElse strSql(j) = "_"c)
                            j += 1
                        Loop
                        If j > i + 1 AndAlso Not strSql.Substring(i).StartsWith("@@") Then
                            sb.Append("?"c)
                        Else
                            sb.Append(strSql, i, j - i)
                        End If
                        i = j
                    Case Else
                        sb.Append(c)
                        i += 1
                End Select
            Loop
            Return sb.ToString()
        End Function

        ''' <summary>A date written as text by the stand-in or by Access-style callers.</summary>
        Friend Shared Function fnParseDate(strV As String) As DateTime
            Dim dateV As DateTime
            If DateTime.TryParseExact(strV.Trim(), marrAccessDates, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, dateV) Then Return dateV
            Return DateTime.Parse(strV, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The value a parameter sends, in the form the SQLite file keeps for its type.</summary>
        Friend Shared Function fnParameterValue(prm As OleDbParameter) As Object
            Dim objV As Object = prm.Value
            If objV Is Nothing OrElse TypeOf objV Is DBNull Then Return DBNull.Value
            If Not prm.IsTypeSet Then
                If TypeOf objV Is DateTime Then Return CType(objV, DateTime).ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
                If TypeOf objV Is Boolean Then Return If(CBool(objV), 1L, 0L)
                Return objV
            End If
            Select Case prm.OleDbType
                Case OleDbType.Date, OleDbType.DBDate
                    Dim dateV As DateTime = If(TypeOf objV Is String, fnParseDate(CStr(objV)), Convert.ToDateTime(objV, CultureInfo.InvariantCulture))
                    If prm.OleDbType = OleDbType.DBDate Then dateV = dateV.Date
                    Return dateV.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
                Case OleDbType.Boolean
                    Return If(CBool(objV), 1L, 0L)
                Case OleDbType.Integer, OleDbType.SmallInt, OleDbType.TinyInt, OleDbType.UnsignedTinyInt, OleDbType.UnsignedInt
                    If TypeOf objV Is String AndAlso CStr(objV).Trim() = "" Then Return DBNull.Value
                    If TypeOf objV Is Boolean Then Return If(CBool(objV), -1L, 0L)
                    Return Convert.ToInt64(objV, CultureInfo.InvariantCulture)
                Case OleDbType.Double
                    Return Convert.ToDouble(objV, CultureInfo.InvariantCulture)
                Case OleDbType.VarBinary, OleDbType.LongVarBinary
                    If TypeOf objV Is Byte() Then Return objV
                    Return Encoding.UTF8.GetBytes(objV.ToString())
                Case Else
                    If TypeOf objV Is DateTime Then Return CType(objV, DateTime).ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
                    If TypeOf objV Is Byte() Then Return objV
                    Return Convert.ToString(objV, CultureInfo.InvariantCulture)
            End Select
        End Function

        ''' <summary>Makes Format() known to every SQLite connection opened afterwards.</summary>
        Friend Shared Sub subRegisterFunctions()
            SyncLock mobjLock
                If mblnFunctions Then Return
                SqliteFunction.RegisterFunction(GetType(OleDbFormatFunction))
                mblnFunctions = True
            End SyncLock
        End Sub

    End Class

    ''' <summary>
    ''' Access Format(value, format) in SQLite: a date with a named format ('Short Date', ...) or a
    ''' pattern such as 'HH:mm:ss', as Visual Basic's Format gives it.
    ''' </summary>
    <SqliteFunction(Name:="Format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class OleDbFormatFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Dim objV As Object = args(0)
            If objV Is Nothing OrElse TypeOf objV Is DBNull Then Return DBNull.Value
            Dim strFormat As String = Convert.ToString(args(1), CultureInfo.InvariantCulture)
            If TypeOf objV Is String Then
                Dim dateV As DateTime
                If DateTime.TryParseExact(CStr(objV).Trim(), {OleDbAccessSql.DATE_FORMAT, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.FFFFFFF"}, CultureInfo.InvariantCulture, DateTimeStyles.None, dateV) Then objV = dateV
            End If
            If TypeOf objV Is DateTime Then
                Dim dateV As DateTime = CType(objV, DateTime)
                Select Case strFormat.ToLowerInvariant()
                    Case "short date" : Return dateV.ToString("d", CultureInfo.CurrentCulture)
                    Case "long date" : Return dateV.ToString("D", CultureInfo.CurrentCulture)
                    Case "short time" : Return dateV.ToString("HH:mm", CultureInfo.CurrentCulture)
                    Case "long time" : Return dateV.ToString("T", CultureInfo.CurrentCulture)
                    Case "general date" : Return dateV.ToString("G", CultureInfo.CurrentCulture)
                    Case Else : Return dateV.ToString(strFormat.Replace("nn", "mm"), CultureInfo.CurrentCulture)
                End Select
            End If
            Return Microsoft.VisualBasic.Strings.Format(objV, strFormat)
        End Function

    End Class

End Namespace
