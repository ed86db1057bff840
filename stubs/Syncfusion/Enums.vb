' Stands in for the Syncfusion data grid enumerations (Syncfusion.WinForms.DataGrid.Enums).
Namespace Syncfusion.WinForms.DataGrid.Enums

    ' None leaves a column at its own width; Fill shares the grid's width out between columns.
    Public Enum AutoSizeColumnsMode
        None
        Fill
    End Enum

    Public Enum SortClickAction
        SingleClick
        DoubleClick
    End Enum

    Public Enum PasteOptions
        None
        PasteData
    End Enum

    Public Enum RowType
        HeaderRow
        DefaultRow
    End Enum

End Namespace
