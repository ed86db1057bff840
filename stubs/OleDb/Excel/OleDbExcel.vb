' Part of the Access database stand-in (System.Data.OleDb): the ACE provider's Excel workbooks
' ("Extended Properties='Excel ...;HDR=YES'"), read and written through the NPOI package. A sheet
' is named [SheetName$]; its first row holds the column names. Compiled only into the client,
' which imports and exports users through workbooks.
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports NPOI.SS.UserModel

Namespace Global.System.Data.OleDb

    ''' <summary>An open workbook: its file and whether an INSERT changed it.</summary>
    Friend NotInheritable Class OleDbExcelWorkbook
        Friend Workbook As IWorkbook
        Friend FilePath As String
        Friend Changed As Boolean

        ''' <summary>The sheet that [Name$] names.</summary>
        Friend Function fnSheet(strIme As String) As ISheet
            Dim strList As String = strIme.Trim().TrimStart("["c).TrimEnd("]"c).Trim("'"c)
            If strList.EndsWith("$") Then strList = strList.Substring(0, strList.Length - 1)
            Dim shList As ISheet = Workbook.GetSheet(strList)
            If shList Is Nothing Then Throw New OleDbException("The Microsoft Access database engine could not find the object '" & strList & "$'.", Nothing)
            Return shList
        End Function

        ''' <summary>The column names of the header row; an empty header cell is named F1, F2, ...</summary>
        Friend Shared Function fnHeaders(shList As ISheet) As List(Of String)
            Dim listImina As New List(Of String)
            Dim rowH As IRow = shList.GetRow(shList.FirstRowNum)
            If rowH Is Nothing Then Return listImina
            For i As Integer = 0 To rowH.LastCellNum - 1
                Dim strIme As String = If(rowH.GetCell(i) Is Nothing, "", rowH.GetCell(i).ToString().Trim())
                listImina.Add(If(strIme = "", "F" & (i + 1).ToString(), strIme))
            Next
            Return listImina
        End Function

        Friend Shared Function fnCellValue(celija As ICell) As Object
            If celija Is Nothing Then Return DBNull.Value
            Dim tip As CellType = If(celija.CellType = CellType.Formula, celija.CachedFormulaResultType, celija.CellType)
            Select Case tip
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(celija) Then Return celija.DateCellValue
                    Return celija.NumericCellValue
                Case CellType.Boolean
                    Return celija.BooleanCellValue
                Case CellType.String
                    Dim strV As String = celija.StringCellValue
                    If strV = "" Then Return DBNull.Value
                    Return strV
                Case Else
                    Return DBNull.Value
            End Select
        End Function
    End Class

    Partial Public NotInheritable Class OleDbConnection

        Private Sub subExcelOpen(strDatoteka As String, ByRef blnOtvoreno As Boolean)
            Try
                Using fs As New FileStream(strDatoteka, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    ExcelWorkbook = New OleDbExcelWorkbook With {.Workbook = WorkbookFactory.Create(fs), .FilePath = strDatoteka}
                End Using
                blnOtvoreno = True
            Catch ex As Exception
                Throw New OleDbException("External table is not in the expected format.", ex)
            End Try
        End Sub

        Private Sub subExcelClose()
            Dim wb As OleDbExcelWorkbook = CType(ExcelWorkbook, OleDbExcelWorkbook)
            If Not wb.Changed Then Return
            Using fs As New FileStream(wb.FilePath, FileMode.Create, FileAccess.Write)
                wb.Workbook.Write(fs)
            End Using
            wb.Changed = False
        End Sub

    End Class

    Partial Public NotInheritable Class OleDbCommand

        ''' <summary>
        ''' This stub understands only SELECT * FROM one sheet and, below, INSERT INTO a sheet with
        ''' a column list and VALUES; any other statement is refused as a syntax error, whereas the
        ''' ACE provider takes fuller Access SQL, such as chosen columns and a WHERE clause.
        ''' </summary>
        Private Shared ReadOnly mregSelect As New Regex("^\s*SELECT\s+\*\s+FROM\s+(\[[^\]]+\]|\S+)\s*;?\s*$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly mregInsert As New Regex("^\s*INSERT\s+INTO\s+(\[[^\]]+\]|\S+)\s*\((.*?)\)\s*VALUES\s*\((.*)\)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ''' <summary>SELECT * FROM [Sheet$] and INSERT INTO [Sheet$] (columns) VALUES (?, ...).</summary>
        Private Sub subExcelExecute(ByRef rdrRezultat As DbDataReader, ByRef intZafateni As Integer)
            Dim wb As OleDbExcelWorkbook = CType(mconConnection.ExcelWorkbook, OleDbExcelWorkbook)
            Dim m As Match = mregSelect.Match(CommandText)
            If m.Success Then
                rdrRezultat = fnReadSheet(wb.fnSheet(m.Groups(1).Value)).CreateDataReader()
                Return
            End If
            m = mregInsert.Match(CommandText)
            If Not m.Success Then Throw New OleDbException("Syntax error in query. Incomplete query clause.", Nothing)
            Dim shList As ISheet = wb.fnSheet(m.Groups(1).Value)
            Dim listHeaders As List(Of String) = OleDbExcelWorkbook.fnHeaders(shList)
            Dim arrKoloni() As String = m.Groups(2).Value.Split(","c)
            If arrKoloni.Length <> mprmParameters.Count Then Throw New OleDbException("Number of query values and destination fields are not the same.", Nothing)
            Dim rowNov As IRow = shList.CreateRow(shList.LastRowNum + 1)
            For i As Integer = 0 To arrKoloni.Length - 1
                Dim strKolona As String = arrKoloni(i).Trim().TrimStart("["c).TrimEnd("]"c)
                Dim intKolona As Integer = listHeaders.FindIndex(Function(h) String.Equals(h, strKolona, StringComparison.OrdinalIgnoreCase))
                If intKolona < 0 Then Throw New OleDbException("The INSERT INTO statement contains the following unknown field name: '" & strKolona & "'.", Nothing)
                Dim objV As Object = OleDbAccessSql.fnParameterValue(mprmParameters(i))
                If TypeOf objV Is DBNull Then Continue For
                Dim celija As ICell = rowNov.CreateCell(intKolona)
                If TypeOf objV Is Long OrElse TypeOf objV Is Double Then
                    celija.SetCellValue(Convert.ToDouble(objV, CultureInfo.InvariantCulture))
                Else
                    celija.SetCellValue(Convert.ToString(objV, CultureInfo.InvariantCulture))
                End If
            Next
            wb.Changed = True
            intZafateni = 1
            rdrRezultat = New DataTable().CreateDataReader()
        End Sub

        ''' <summary>
        ''' The sheet's rows under its header; a column whose cells are all numbers, all dates or all
        ''' yes/no gets that type, any other column is text.
        ''' </summary>
        Private Shared Function fnReadSheet(shList As ISheet) As DataTable
            Dim dt As New DataTable(shList.SheetName & "$")
            Dim listHeaders As List(Of String) = OleDbExcelWorkbook.fnHeaders(shList)
            Dim listRedovi As New List(Of Object())
            For r As Integer = shList.FirstRowNum + 1 To shList.LastRowNum
                Dim rowX As IRow = shList.GetRow(r)
                If rowX Is Nothing Then Continue For
                Dim arrV(listHeaders.Count - 1) As Object
                Dim blnPrazen As Boolean = True
                For c As Integer = 0 To listHeaders.Count - 1
                    arrV(c) = OleDbExcelWorkbook.fnCellValue(rowX.GetCell(c))
                    If Not TypeOf arrV(c) Is DBNull Then blnPrazen = False
                Next
                If Not blnPrazen Then listRedovi.Add(arrV)
            Next
            ' Each column's type is judged from every row in this stub, and any mix of types makes
            ' it text; the ACE provider instead guesses from the first few rows only and takes the
            ' most common type there.
            For c As Integer = 0 To listHeaders.Count - 1
                Dim tip As Type = Nothing
                For Each arrV As Object() In listRedovi
                    If TypeOf arrV(c) Is DBNull Then Continue For
                    If tip Is Nothing Then
                        tip = arrV(c).GetType()
                    ElseIf tip IsNot arrV(c).GetType() Then
                        tip = GetType(String)
                        Exit For
                    End If
                Next
                Dim strIme As String = listHeaders(c)
                Dim intN As Integer = 1
                Do While dt.Columns.Contains(strIme)
                    strIme = listHeaders(c) & intN.ToString()
                    intN += 1
                Loop
                dt.Columns.Add(strIme, If(tip, GetType(String)))
            Next
            For Each arrV As Object() In listRedovi
                For c As Integer = 0 To arrV.Length - 1
                    If dt.Columns(c).DataType Is GetType(String) AndAlso Not TypeOf arrV(c) Is DBNull AndAlso Not TypeOf arrV(c) Is String Then
                        arrV(c) = If(TypeOf arrV(c) Is Double, CDbl(arrV(c)).ToString(CultureInfo.InvariantCulture), Convert.ToString(arrV(c), CultureInfo.InvariantCulture))
                    End If
                Next
                dt.Rows.Add(arrV)
            Next
            Return dt
        End Function

    End Class

End Namespace
