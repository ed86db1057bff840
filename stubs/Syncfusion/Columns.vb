' Stands in for the Syncfusion data grid columns (Syncfusion.WinForms.DataGrid): each grid column
' keeps the DataGridView column that shows it and hands its settings on to it.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Syncfusion.Data
Imports Syncfusion.WinForms.DataGrid.Enums

Namespace Syncfusion.WinForms.DataGrid

    Public MustInherit Class GridColumn
        Friend ReadOnly dgvcColumn As DataGridViewColumn
        Private menmAutoSize As AutoSizeColumnsMode
        Private mblnAllowSorting As Boolean = True

        Public ReadOnly Property FilterPredicates As New ObservableCollection(Of FilterPredicate)
        Public Property AllowFiltering As Boolean
        Public Property AllowGrouping As Boolean = True
        Public Property ImmediateUpdateColumnFilter As Boolean
        Public Property ShowHeaderToolTip As Boolean
        Public Property ShowToolTip As Boolean
        ''' <summary>
        ''' MaximumWidth, like the filter, grouping and tooltip settings above, is only stored and
        ''' never reaches the DataGridView column, while Syncfusion keeps the column no wider than
        ''' it.
        ''' </summary>
        Public Property MaximumWidth As Double = Double.NaN

        Protected Sub New(ByVal column As DataGridViewColumn)
            dgvcColumn = column
        End Sub

        Public Property MappingName As String
            Get
                Return dgvcColumn.DataPropertyName
            End Get
            Set(value As String)
                dgvcColumn.DataPropertyName = value
                dgvcColumn.Name = value
            End Set
        End Property

        Public Property HeaderText As String
            Get
                Return dgvcColumn.HeaderText
            End Get
            Set(value As String)
                dgvcColumn.HeaderText = value
            End Set
        End Property

        Public Property Width As Double
            Get
                Return dgvcColumn.Width
            End Get
            Set(value As Double)
                ' A width given to the column keeps it out of the grid's fill.
                dgvcColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                dgvcColumn.Width = CInt(value)
            End Set
        End Property

        Public Property MinimumWidth As Double
            Get
                Return dgvcColumn.MinimumWidth
            End Get
            Set(value As Double)
                dgvcColumn.MinimumWidth = Math.Max(2, CInt(value))
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return dgvcColumn.Visible
            End Get
            Set(value As Boolean)
                dgvcColumn.Visible = value
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return Not dgvcColumn.ReadOnly
            End Get
            Set(value As Boolean)
                dgvcColumn.ReadOnly = Not value
            End Set
        End Property

        Public Property AllowResizing As Boolean
            Get
                Return dgvcColumn.Resizable <> DataGridViewTriState.False
            End Get
            Set(value As Boolean)
                dgvcColumn.Resizable = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        Public Property AllowSorting As Boolean
            Get
                Return mblnAllowSorting
            End Get
            Set(value As Boolean)
                mblnAllowSorting = value
                If Not value Then dgvcColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            End Set
        End Property

        Public Property AllowTextWrapping As Boolean
            Get
                Return dgvcColumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End Get
            Set(value As Boolean)
                dgvcColumn.DefaultCellStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        Public Property AutoSizeColumnsMode As AutoSizeColumnsMode
            Get
                Return menmAutoSize
            End Get
            Set(value As AutoSizeColumnsMode)
                menmAutoSize = value
                dgvcColumn.AutoSizeMode = If(value = AutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
            End Set
        End Property

        ' The text the cell of this column shows for a record.
        Friend Overridable Function fnDisplayText(ByVal data As Object) As String
            Dim objValue As Object = fnValue(data)
            If objValue Is Nothing OrElse IsDBNull(objValue) Then Return ""
            Return objValue.ToString
        End Function

        Friend Function fnValue(ByVal data As Object) As Object
            Dim drv As DataRowView = TryCast(data, DataRowView)
            ' Only DataRowView records give values; any other record object yields Nothing and so
            ' an empty cell text, whereas Syncfusion reads the properties of any bound object.
            If drv Is Nothing OrElse Not drv.Row.Table.Columns.Contains(MappingName) Then Return Nothing
            Return drv(MappingName)
        End Function
    End Class

    Public Class GridTextColumn
        Inherits GridColumn
        Public Sub New()
            MyBase.New(New DataGridViewTextBoxColumn())
        End Sub
    End Class

    Public Class GridDateTimeColumn
        Inherits GridColumn

        Public Property MaxDateTime As Date = Date.MaxValue

        Public Sub New()
            MyBase.New(New DataGridViewTextBoxColumn())
        End Sub

        Public Property Format As String
            Get
                Return dgvcColumn.DefaultCellStyle.Format
            End Get
            Set(value As String)
                dgvcColumn.DefaultCellStyle.Format = value
            End Set
        End Property

        Friend Overrides Function fnDisplayText(ByVal data As Object) As String
            Dim objValue As Object = fnValue(data)
            If TypeOf objValue Is Date Then Return CDate(objValue).ToString(Format)
            Return MyBase.fnDisplayText(data)
        End Function
    End Class

    ' Shows the picture held in the column's bytes (or Image).
    Public Class GridImageColumn
        Inherits GridColumn

        Public Sub New()
            MyBase.New(New DataGridViewImageColumn() With {.ValuesAreIcons = False})
            dgvcColumn.DefaultCellStyle.NullValue = Nothing
        End Sub

        Public Property ImageLayout As ImageLayout
            Get
                Return If(DirectCast(dgvcColumn, DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Zoom, ImageLayout.Zoom, ImageLayout.None)
            End Get
            Set(value As ImageLayout)
                ' Stretch is shown as Zoom and afterwards reads back as Zoom, and every layout but
                ' Zoom reads back as None, unlike Syncfusion, which returns the layout that was
                ' set.
                DirectCast(dgvcColumn, DataGridViewImageColumn).ImageLayout = If(value = ImageLayout.Zoom OrElse value = ImageLayout.Stretch, DataGridViewImageCellLayout.Zoom, DataGridViewImageCellLayout.Normal)
            End Set
        End Property

        Friend Overrides Function fnDisplayText(ByVal data As Object) As String
            Return ""
        End Function
    End Class

    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Private ReadOnly msfGrid As SfDataGrid

        Friend Sub New(ByVal grid As SfDataGrid)
            msfGrid = grid
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal mappingName As String) As GridColumn
            Get
                For Each col As GridColumn In Me
                    If String.Equals(col.MappingName, mappingName, StringComparison.Ordinal) Then Return col
                Next
                Return Nothing
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item)
            msfGrid.subColumnAdded(index, item)
        End Sub
    End Class

    ' Settings for fitting a row's height to its cells (the defaults serve).
    Public Class RowAutoFitOptions
    End Class

    ' Works out the height a row needs from the heights of its cells.
    Public Class AutoSizeController
        Private ReadOnly msfGrid As SfDataGrid

        Public Sub New(ByVal grid As SfDataGrid)
            msfGrid = grid
        End Sub

        ' rowIndex counts the header row as 0, so the first record is row 1.
        Public Function GetAutoRowHeight(ByVal rowIndex As Integer, ByVal options As RowAutoFitOptions, ByRef height As Integer) As Boolean
            Dim data As Object = msfGrid.fnRecord(rowIndex - 1)
            If data Is Nothing Then Return False
            Dim intHeight As Integer = 0
            For Each col As GridColumn In msfGrid.Columns
                If col.Visible Then
                    Dim szCell As Size = GetCellHeight(New Size(CInt(col.Width), msfGrid.RowHeight), col, data)
                    intHeight = Math.Max(intHeight, szCell.Height)
                End If
            Next
            height = intHeight
            Return True
        End Function

        ' The size a cell needs to show its text wrapped at the column's width; picture cells keep the row height.
        Protected Overridable Function GetCellHeight(ByVal clientSize As Size, ByVal column As GridColumn, ByVal data As Object) As Size
            If TypeOf column Is GridImageColumn Then Return clientSize
            Dim strText As String = column.fnDisplayText(data)
            Dim flags As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl
            Dim szText As Size = TextRenderer.MeasureText(strText, msfGrid.Font, New Size(Math.Max(clientSize.Width - 4, 1), Integer.MaxValue), flags)
            Return New Size(clientSize.Width, szText.Height + 6)
        End Function
    End Class

End Namespace
