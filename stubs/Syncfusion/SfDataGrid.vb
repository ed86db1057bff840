' Stands in for the Syncfusion WinForms data grid (Syncfusion.WinForms.DataGrid.SfDataGrid).
' A control holding a DataGridView: it shows the rows of its DataSource (a DataTable) in the columns
' it is given, filtered by the columns' filter conditions, and asks its owner through QueryRowStyle,
' QueryCellStyle and QueryRowHeight how to colour and size each row; CellClick and ToolTipOpening
' tell of clicks and tooltips. Row index 0 is the header row, so record n is row n + 1.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Windows.Forms
Imports Syncfusion.Data
Imports Syncfusion.WinForms.DataGrid.Enums
Imports Syncfusion.WinForms.DataGrid.Events

Namespace Syncfusion.WinForms.DataGrid

    Public Class SfDataGrid
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents dgvGrid As New DataGridView
        Private ReadOnly bsData As New BindingSource
        Private ReadOnly cwtImages As New ConditionalWeakTable(Of Byte(), Image)
        Private Shared ReadOnly imgNone As New Bitmap(1, 1)
        Private menmAutoSize As AutoSizeColumnsMode
        Private menmSortClick As SortClickAction

        Public ReadOnly Property Columns As GridColumnCollection
        ''' <summary>
        ''' AutoSizeController, AllowFiltering and the properties declared after them are only
        ''' stored, and nothing in this stub reads them. As a result, no filter icons appear in the
        ''' column headers and no group drop area is drawn. Syncfusion shows the filter icons when
        ''' AllowFiltering is True and the drop area for grouping by dragged headers when
        ''' ShowGroupDropArea is True.
        ''' </summary>
        Public Property AutoSizeController As AutoSizeController
        Public Property AllowFiltering As Boolean
        Public Property AutoFitGroupDropAreaItem As Boolean
        Public Property DetailsViewPadding As Padding
        Public Property PasteOption As PasteOptions
        Public Property ShowGroupDropArea As Boolean
        Public Property ShowSortNumbers As Boolean

        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event QueryRowStyle As EventHandler(Of QueryRowStyleEventArgs)
        Public Event QueryCellStyle As EventHandler(Of QueryCellStyleEventArgs)
        Public Event QueryRowHeight As EventHandler(Of QueryRowHeightEventArgs)
        Public Event ToolTipOpening As EventHandler(Of ToolTipOpeningEventArgs)

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            AutoSizeController = New AutoSizeController(Me)
            With dgvGrid
                .Dock = DockStyle.Fill
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .BackgroundColor = SystemColors.Window
                .BorderStyle = BorderStyle.None
            End With
            Controls.Add(dgvGrid)
        End Sub

        Public Property DataSource As Object
            Get
                Return bsData.DataSource
            End Get
            Set(value As Object)
                bsData.DataSource = value
                If dgvGrid.DataSource Is Nothing Then dgvGrid.DataSource = bsData
                subApplyFilters()
            End Set
        End Property

        Public Property RowHeight As Integer
            Get
                Return dgvGrid.RowTemplate.Height
            End Get
            Set(value As Integer)
                dgvGrid.RowTemplate.Height = value
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return Not dgvGrid.ReadOnly
            End Get
            Set(value As Boolean)
                dgvGrid.ReadOnly = Not value
            End Set
        End Property

        Public Property AllowResizingColumns As Boolean
            Get
                Return dgvGrid.AllowUserToResizeColumns
            End Get
            Set(value As Boolean)
                dgvGrid.AllowUserToResizeColumns = value
            End Set
        End Property

        Public Property AutoGenerateColumns As Boolean
            Get
                Return dgvGrid.AutoGenerateColumns
            End Get
            Set(value As Boolean)
                dgvGrid.AutoGenerateColumns = value
            End Set
        End Property

        Public Property AutoSizeColumnsMode As AutoSizeColumnsMode
            Get
                Return menmAutoSize
            End Get
            Set(value As AutoSizeColumnsMode)
                menmAutoSize = value
                ' Only Fill reaches the inner grid, and every other mode leaves the columns at
                ' their set widths. Syncfusion instead sizes columns to their content under modes
                ' such as AllCells or ColumnHeader.
                dgvGrid.AutoSizeColumnsMode = If(value = AutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property

        ' With DoubleClick a column sorts on a double click of its header instead of a single click.
        Public Property SortClickAction As SortClickAction
            Get
                Return menmSortClick
            End Get
            Set(value As SortClickAction)
                menmSortClick = value
                For Each col As GridColumn In Columns
                    subSetSortMode(col)
                Next
            End Set
        End Property

        Public Sub ClearFilters()
            For Each col As GridColumn In Columns
                col.FilterPredicates.Clear()
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            DirectCast(dgvGrid, ISupportInitialize).BeginInit()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            DirectCast(dgvGrid, ISupportInitialize).EndInit()
        End Sub

        Friend Sub subColumnAdded(ByVal index As Integer, ByVal col As GridColumn)
            dgvGrid.Columns.Insert(index, col.dgvcColumn)
            subSetSortMode(col)
            AddHandler col.FilterPredicates.CollectionChanged, Sub(sender, e) subApplyFilters()
        End Sub

        Private Sub subSetSortMode(ByVal col As GridColumn)
            If Not col.AllowSorting Then
                col.dgvcColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            ElseIf menmSortClick = SortClickAction.DoubleClick Then
                col.dgvcColumn.SortMode = DataGridViewColumnSortMode.Programmatic
            Else
                col.dgvcColumn.SortMode = DataGridViewColumnSortMode.Automatic
            End If
        End Sub

        ' The record shown in row n + 1 (n counted from 0), or Nothing.
        Friend Function fnRecord(ByVal index As Integer) As Object
            If index < 0 OrElse index >= dgvGrid.Rows.Count Then Return Nothing
            Return dgvGrid.Rows(index).DataBoundItem
        End Function

        Private Function fnGridColumn(ByVal columnIndex As Integer) As GridColumn
            If columnIndex < 0 Then Return Nothing
            Return Columns(dgvGrid.Columns(columnIndex).DataPropertyName)
        End Function

#Region "Filters"
        ' Conditions on one column join by their PredicateType; the columns' conditions all apply.
        Private Sub subApplyFilters()
            Dim sbFilter As New StringBuilder
            For Each col As GridColumn In Columns
                If col.FilterPredicates.Count = 0 Then Continue For
                Dim sbColumn As New StringBuilder
                For Each pred As FilterPredicate In col.FilterPredicates
                    If sbColumn.Length > 0 Then sbColumn.Append(If(pred.PredicateType = PredicateType.Or, " OR ", " AND "))
                    sbColumn.Append("(").Append(fnCondition(col.MappingName, pred)).Append(")")
                Next
                If sbFilter.Length > 0 Then sbFilter.Append(" AND ")
                sbFilter.Append("(").Append(sbColumn.ToString).Append(")")
            Next
            bsData.Filter = If(sbFilter.Length = 0, Nothing, sbFilter.ToString)
        End Sub

        ''' <summary>
        ''' The condition's FilterMode is never read, so a condition always compares the column's
        ''' stored value (turned to text through CONVERT for the LIKE and StringTyped cases). In
        ''' Syncfusion, ColumnFilter.DisplayText makes the condition compare each cell's formatted
        ''' display text instead.
        ''' </summary>
        Private Shared Function fnCondition(ByVal strColumn As String, ByVal pred As FilterPredicate) As String
            Dim strCol As String = "[" & strColumn.Replace("\", "\\").Replace("]", "\]") & "]"
            If pred.FilterValue Is Nothing OrElse IsDBNull(pred.FilterValue) Then
                Return strCol & If(pred.FilterType = FilterType.NotEquals, " IS NOT NULL", " IS NULL")
            End If
            Dim strText As String = "CONVERT(" & strCol & ", 'System.String')"
            Dim strValue As String = Convert.ToString(pred.FilterValue, CultureInfo.InvariantCulture)
            Select Case pred.FilterType
                Case FilterType.Contains
                    Return strText & " LIKE '%" & fnLikeText(strValue) & "%'"
                Case FilterType.StartsWith
                    Return strText & " LIKE '" & fnLikeText(strValue) & "%'"
                Case FilterType.EndsWith
                    Return strText & " LIKE '%" & fnLikeText(strValue) & "'"
                Case Else
                    Dim strOp As String = If(pred.FilterType = FilterType.NotEquals, " <> ", " = ")
                    If pred.FilterBehavior = FilterBehavior.StringTyped Then Return strText & strOp & "'" & strValue.Replace("'", "''") & "'"
                    Return strCol & strOp & fnLiteral(pred.FilterValue)
            End Select
        End Function

        Private Shared Function fnLiteral(ByVal value As Object) As String
            If TypeOf value Is Date Then Return "#" & CDate(value).ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#"
            If TypeOf value Is Boolean Then Return If(CBool(value), "true", "false")
            If TypeOf value Is String OrElse TypeOf value Is Char Then Return "'" & value.ToString.Replace("'", "''") & "'"
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function fnLikeText(ByVal strValue As String) As String
            Dim sb As New StringBuilder
            For Each ch As Char In strValue
                Select Case ch
                    Case "["c, "]"c, "*"c, "%"c
                        sb.Append("[").Append(ch).Append("]")
                    Case "'"c
                        sb.Append("''")
                    Case Else
                        sb.Append(ch)
                End Select
            Next
            Return sb.ToString
        End Function
#End Region

#Region "DataGridView events"
        Private Sub dgvGrid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvGrid.CellFormatting
            If e.RowIndex < 0 Then Return
            Dim objRecord As Object = dgvGrid.Rows(e.RowIndex).DataBoundItem
            If TypeOf dgvGrid.Columns(e.ColumnIndex) Is DataGridViewImageColumn Then
                If TypeOf e.Value Is Byte() Then
                    e.Value = cwtImages.GetValue(DirectCast(e.Value, Byte()), AddressOf fnImage)
                ElseIf Not TypeOf e.Value Is Image Then
                    e.Value = imgNone
                End If
                e.FormattingApplied = True
            End If
            Dim argsRow As New QueryRowStyleEventArgs(objRecord)
            RaiseEvent QueryRowStyle(Me, argsRow)
            subApplyStyle(argsRow.Style, e.CellStyle)
            Dim argsCell As New QueryCellStyleEventArgs(New DataRowBase(e.RowIndex + 1, objRecord))
            RaiseEvent QueryCellStyle(Me, argsCell)
            subApplyStyle(argsCell.Style, e.CellStyle)
        End Sub

        ' A selected row keeps its colours, the background darkened.
        Private Shared Sub subApplyStyle(ByVal style As GridCellStyleInfo, ByVal cellStyle As DataGridViewCellStyle)
            If Not style.BackColor.IsEmpty Then
                cellStyle.BackColor = style.BackColor
                cellStyle.SelectionBackColor = ControlPaint.Dark(style.BackColor)
            End If
            If Not style.TextColor.IsEmpty Then
                cellStyle.ForeColor = style.TextColor
                cellStyle.SelectionForeColor = style.TextColor
            End If
        End Sub

        Private Shared Function fnImage(ByVal arrBytes() As Byte) As Image
            Using ms As New MemoryStream(arrBytes)
                Using img As Image = Image.FromStream(ms)
                    Return New Bitmap(img)
                End Using
            End Using
        End Function

        Private Sub dgvGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGrid.CellClick
            If e.ColumnIndex < 0 Then Return
            Dim objRecord As Object = If(e.RowIndex >= 0, dgvGrid.Rows(e.RowIndex).DataBoundItem, Nothing)
            RaiseEvent CellClick(Me, New CellClickEventArgs(New DataRowBase(e.RowIndex + 1, objRecord), New DataColumnBase(e.ColumnIndex)))
        End Sub

        Private Sub dgvGrid_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles dgvGrid.CellToolTipTextNeeded
            If e.RowIndex < 0 Then Return
            Dim col As GridColumn = fnGridColumn(e.ColumnIndex)
            If col Is Nothing OrElse Not col.ShowToolTip Then Return
            Dim objRecord As Object = dgvGrid.Rows(e.RowIndex).DataBoundItem
            Dim args As New ToolTipOpeningEventArgs(col, objRecord, col.fnDisplayText(objRecord))
            RaiseEvent ToolTipOpening(Me, args)
            ' Only the text of the first item reaches the tooltip, whereas Syncfusion's tooltip
            ' shows every item in ToolTipInfo.Items.
            If args.ToolTipInfo.Items.Count > 0 Then e.ToolTipText = args.ToolTipInfo.Items(0).Text
        End Sub

        Private Sub dgvGrid_ColumnHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvGrid.ColumnHeaderMouseDoubleClick
            Dim dgvcColumn As DataGridViewColumn = dgvGrid.Columns(e.ColumnIndex)
            If dgvcColumn.SortMode <> DataGridViewColumnSortMode.Programmatic Then Return
            Dim direction As ListSortDirection = ListSortDirection.Ascending
            If dgvGrid.SortedColumn Is dgvcColumn AndAlso dgvGrid.SortOrder = SortOrder.Ascending Then direction = ListSortDirection.Descending
            dgvGrid.Sort(dgvcColumn, direction)
        End Sub

        Private Sub dgvGrid_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvGrid.RowsAdded
            For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
                subFitRow(i)
            Next
        End Sub

        Private Sub dgvGrid_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvGrid.DataBindingComplete
            If e.ListChangedType <> ListChangedType.Reset Then Return
            For i As Integer = 0 To dgvGrid.Rows.Count - 1
                subFitRow(i)
            Next
        End Sub

        Private Sub subFitRow(ByVal index As Integer)
            If index < 0 OrElse index >= dgvGrid.Rows.Count Then Return
            Dim args As New QueryRowHeightEventArgs(index + 1, RowHeight)
            RaiseEvent QueryRowHeight(Me, args)
            dgvGrid.Rows(index).Height = If(args.Handled, args.Height, RowHeight)
        End Sub
#End Region

    End Class

End Namespace
