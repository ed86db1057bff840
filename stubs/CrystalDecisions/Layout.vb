' Stands in for the Crystal Reports report file and its rendering: reads the plain text form of a
' report (Reports/cr*.rpt) and lays its tables out from the data source as header lines and rows.
Imports System.IO
Imports System.Globalization

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Class ColumnSpec
        Public Caption As String = ""      ' name of the text object that heads the column
        Public Column As String = ""       ' column of the printed table
        Public LookupTable As String = ""  ' Column>Table.Field prints Field of the Table row whose RedBr is the value
        Public LookupField As String = ""
        Public LookupKey As String = "RedBr"  ' Column>Table.Key.Field looks up by Key instead
    End Class

    Friend Class TableSpec
        Public Name As String = ""
        Public Columns As New List(Of ColumnSpec)
        Public Links As New List(Of String)  ' tables the rows are linked to: a row whose linked row is missing is left out
        Public Count As String = ""          ' text object printed as a header line with the number of rows
    End Class

    Friend Class ReportLayout
        Public Title As String = ""
        Public ReadOnly TextObjects As New List(Of TextObject)
        Public ReadOnly Tables As New List(Of TableSpec)

        ''' <summary>A Windows path (backslashes) as this machine names it.</summary>
        Public Shared Function fnLocalPath(ByVal strPath As String) As String
            If Path.DirectorySeparatorChar <> "\"c Then strPath = strPath.Replace("\"c, Path.DirectorySeparatorChar)
            Return strPath
        End Function

        Public Shared Function fnRead(ByVal strPath As String) As ReportLayout
            If Not File.Exists(strPath) Then Throw New FileNotFoundException("Report file not found: " & strPath, strPath)
            Dim lay As New ReportLayout
            Dim strSection As String = ""
            Dim tbl As TableSpec = Nothing
            For Each strRaw As String In File.ReadAllLines(strPath, Text.Encoding.UTF8)
                Dim strLine As String = strRaw.Trim()
                If strLine = "" OrElse strLine.StartsWith(";") Then Continue For
                If strLine.StartsWith("[") AndAlso strLine.EndsWith("]") Then
                    strSection = strLine.Substring(1, strLine.Length - 2).Trim()
                    If strSection.StartsWith("Table ", StringComparison.OrdinalIgnoreCase) Then
                        tbl = New TableSpec With {.Name = strSection.Substring(6).Trim()}
                        lay.Tables.Add(tbl)
                        strSection = "Table"
                    End If
                    Continue For
                End If
                Dim intEq As Integer = strLine.IndexOf("="c)
                If intEq < 0 Then Throw New InvalidDataException("Not a report line: " & strLine)
                Dim strKey As String = strLine.Substring(0, intEq).Trim()
                Dim strValue As String = strLine.Substring(intEq + 1).Trim()
                Select Case strSection
                    Case "Report"
                        If strKey = "Title" Then lay.Title = strValue
                    Case "TextObjects"
                        lay.TextObjects.Add(New TextObject(strKey, strValue))
                    Case "Table"
                        If strKey = "Columns" Then
                            For Each strSpec As String In strValue.Split(","c)
                                If strSpec.Trim() <> "" Then tbl.Columns.Add(fnColumn(strSpec.Trim()))
                            Next
                        ElseIf strKey = "Links" Then
                            tbl.Links.AddRange(strValue.Split(","c).Select(Function(x) x.Trim()))
                        ElseIf strKey = "Count" Then
                            tbl.Count = strValue
                        End If
                End Select
            Next
            Return lay
        End Function

        Private Shared Function fnColumn(ByVal strSpec As String) As ColumnSpec
            Dim col As New ColumnSpec
            Dim intColon As Integer = strSpec.IndexOf(":"c)
            If intColon >= 0 Then
                col.Caption = strSpec.Substring(0, intColon).Trim()
                strSpec = strSpec.Substring(intColon + 1).Trim()
            End If
            Dim intGt As Integer = strSpec.IndexOf(">"c)
            If intGt >= 0 Then
                Dim strLookup As String = strSpec.Substring(intGt + 1).Trim()
                strSpec = strSpec.Substring(0, intGt).Trim()
                Dim arrParts() As String = strLookup.Split("."c)
                col.LookupTable = arrParts(0).Trim()
                col.LookupField = arrParts(arrParts.Length - 1).Trim()
                If arrParts.Length > 2 Then col.LookupKey = arrParts(1).Trim()
            End If
            col.Column = strSpec
            Return col
        End Function
    End Class

    Friend Class RenderedTable
        Public Name As String = ""
        Public Headers As New List(Of String)
        Public Rows As New List(Of String())
    End Class

    ''' <summary>A report filled from its data: the header lines (title and text objects) and the printed tables.</summary>
    Friend Class RenderedReport
        Public ReadOnly Header As New List(Of String)
        Public ReadOnly Tables As New List(Of RenderedTable)
        Public ReadOnly Title As String

        Public Sub New(ByVal lay As ReportLayout, ByVal ds As DataSet)
            Dim dicText As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each txt As TextObject In lay.TextObjects
                dicText(txt.Name) = If(txt.Text, "")
            Next
            Dim setCaptions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each tbl As TableSpec In lay.Tables
                For Each col As ColumnSpec In tbl.Columns
                    If col.Caption <> "" Then setCaptions.Add(col.Caption)
                Next
                If tbl.Count <> "" Then setCaptions.Add(tbl.Count)
            Next
            ' A layout with no title of its own is titled by what the code gives txtReportTitle.
            Title = If(lay.Title <> "" OrElse Not dicText.ContainsKey("txtReportTitle"), lay.Title, dicText("txtReportTitle"))
            If lay.Title <> "" Then Header.Add(lay.Title)
            For Each txt As TextObject In lay.TextObjects
                If setCaptions.Contains(txt.Name) OrElse String.IsNullOrEmpty(txt.Text) Then Continue For
                For Each strLine As String In txt.Text.Replace(vbCrLf, vbLf).Split(ChrW(10))
                    If strLine.Trim() <> "" Then Header.Add(strLine)
                Next
            Next
            If ds Is Nothing Then Exit Sub
            For Each tbl As TableSpec In lay.Tables
                If Not ds.Tables.Contains(tbl.Name) Then Continue For
                Dim dt As DataTable = ds.Tables(tbl.Name)
                ' "*" stands for every column of the table not named on its own.
                Dim lstCols As New List(Of ColumnSpec)
                For Each col As ColumnSpec In tbl.Columns
                    If col.Column = "*" Then
                        For Each dc As DataColumn In dt.Columns
                            If Not tbl.Columns.Any(Function(c) String.Equals(c.Column, dc.ColumnName, StringComparison.OrdinalIgnoreCase)) Then lstCols.Add(New ColumnSpec With {.Column = dc.ColumnName})
                        Next
                    ElseIf dt.Columns.Contains(col.Column) Then
                        lstCols.Add(col)
                    End If
                Next
                Dim rt As New RenderedTable With {.Name = tbl.Name}
                For Each col As ColumnSpec In lstCols
                    rt.Headers.Add(If(col.Caption <> "" AndAlso dicText.ContainsKey(col.Caption), dicText(col.Caption), col.Column))
                Next
                ' Lookups: the row of the named table whose key column (RedBr unless named) equals the value.
                Dim dicLookups As New Dictionary(Of String, Dictionary(Of String, DataRow))
                For Each col As ColumnSpec In lstCols
                    Dim strLookup As String = col.LookupTable & "." & col.LookupKey
                    If col.LookupTable = "" OrElse dicLookups.ContainsKey(strLookup) Then Continue For
                    Dim dic As New Dictionary(Of String, DataRow)
                    If ds.Tables.Contains(col.LookupTable) AndAlso ds.Tables(col.LookupTable).Columns.Contains(col.LookupKey) Then
                        For Each dr As DataRow In ds.Tables(col.LookupTable).Rows
                            Dim strKey As String = fnFormat(dr(col.LookupKey))
                            If Not dic.ContainsKey(strKey) Then dic(strKey) = dr
                        Next
                    End If
                    dicLookups(strLookup) = dic
                Next
                For Each dr As DataRow In dt.Rows
                    If dr.RowState = DataRowState.Deleted Then Continue For
                    Dim arr(lstCols.Count - 1) As String
                    Dim blnLinked As Boolean = True
                    For i As Integer = 0 To lstCols.Count - 1
                        Dim col As ColumnSpec = lstCols(i)
                        Dim obj As Object = dr(col.Column)
                        If col.LookupTable <> "" Then
                            Dim drLookup As DataRow = Nothing
                            If dicLookups(col.LookupTable & "." & col.LookupKey).TryGetValue(fnFormat(obj), drLookup) AndAlso drLookup.Table.Columns.Contains(col.LookupField) Then
                                obj = drLookup(col.LookupField)
                            ElseIf ds.Tables.Contains(col.LookupTable) Then
                                ' No row: an empty field, and a row linked to that table is left out.
                                obj = Nothing
                                If tbl.Links.Contains(col.LookupTable, StringComparer.OrdinalIgnoreCase) Then blnLinked = False
                            End If
                        End If
                        arr(i) = fnFormat(obj)
                    Next
                    If blnLinked Then rt.Rows.Add(arr)
                Next
                If tbl.Count <> "" AndAlso dicText.ContainsKey(tbl.Count) Then Header.Add(dicText(tbl.Count) & ": " & rt.Rows.Count)
                Tables.Add(rt)
            Next
        End Sub

        Private Shared Function fnFormat(ByVal obj As Object) As String
            If obj Is Nothing OrElse IsDBNull(obj) Then Return ""
            If TypeOf obj Is Date Then
                Dim d As Date = CDate(obj)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString("g"))
            End If
            ' Crystal can print a byte array column as a picture, but here such a field always
            ' prints empty.
            If TypeOf obj Is Byte() Then Return ""
            Return Convert.ToString(obj, CultureInfo.CurrentCulture)
        End Function
    End Class

End Namespace
