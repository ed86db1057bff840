' Stands in for the Syncfusion data grid event arguments (Syncfusion.WinForms.DataGrid.Events) and
' the row, column, style and tooltip information they carry.
Imports System.ComponentModel
Imports System.Drawing
Imports Syncfusion.WinForms.DataGrid.Enums

Namespace Syncfusion.WinForms.DataGrid

    ' A row of the grid: the header row or a row showing one record.
    Public Class DataRowBase
        Public ReadOnly Property RowType As RowType
        Public ReadOnly Property RowData As Object

        Friend Sub New(ByVal intRowIndex As Integer, ByVal objData As Object)
            ' Every row index but 0 is taken as a record row here, whereas Syncfusion also has row
            ' types for caption, summary, filter and add-new rows.
            RowType = If(intRowIndex = 0, RowType.HeaderRow, RowType.DefaultRow)
            RowData = objData
        End Sub
    End Class

    Public Class DataColumnBase
        Public ReadOnly Property ColumnIndex As Integer

        Friend Sub New(ByVal intColumnIndex As Integer)
            ColumnIndex = intColumnIndex
        End Sub
    End Class

    ' Colours the grid draws a row or cell with; Empty keeps the grid's own.
    Public Class GridCellStyleInfo
        Public Property BackColor As Color = Color.Empty
        Public Property TextColor As Color = Color.Empty
    End Class

    Public Class ToolTipItem
        Public Property Text As String
    End Class

    Public Class ToolTipInfo
        Public ReadOnly Property Items As New List(Of ToolTipItem)
    End Class

End Namespace

Namespace Syncfusion.WinForms.DataGrid.Events

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property DataRow As DataRowBase
        Public ReadOnly Property DataColumn As DataColumnBase

        Friend Sub New(ByVal row As DataRowBase, ByVal column As DataColumnBase)
            DataRow = row
            DataColumn = column
        End Sub
    End Class

    Public Class QueryRowStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowData As Object
        Public ReadOnly Property Style As New GridCellStyleInfo

        Friend Sub New(ByVal objData As Object)
            RowData = objData
        End Sub
    End Class

    Public Class QueryCellStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property DataRow As DataRowBase
        Public ReadOnly Property Style As New GridCellStyleInfo

        Friend Sub New(ByVal row As DataRowBase)
            DataRow = row
        End Sub
    End Class

    ' Setting Height and Handled gives the row that height.
    Public Class QueryRowHeightEventArgs
        Inherits HandledEventArgs
        Public ReadOnly Property RowIndex As Integer
        Public Property Height As Integer

        Friend Sub New(ByVal intRowIndex As Integer, ByVal intHeight As Integer)
            RowIndex = intRowIndex
            Height = intHeight
        End Sub
    End Class

    Public Class ToolTipOpeningEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Record As Object
        Public ReadOnly Property ToolTipInfo As New ToolTipInfo

        Friend Sub New(ByVal col As GridColumn, ByVal objRecord As Object, ByVal strText As String)
            Column = col
            Record = objRecord
            ToolTipInfo.Items.Add(New ToolTipItem With {.Text = strText})
        End Sub
    End Class

End Namespace
