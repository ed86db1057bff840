' Stands in for the Syncfusion data filter types (Syncfusion.Data): the filter conditions a grid
' column holds. The grid turns them into a row filter over its data source.
Namespace Syncfusion.Data

    Public Enum FilterType
        Equals
        NotEquals
        Contains
        StartsWith
        EndsWith
    End Enum

    ' How a condition joins the one before it on the same column.
    Public Enum PredicateType
        [And]
        [Or]
    End Enum

    ' StringTyped compares the column's text, StronglyTyped its value.
    Public Enum FilterBehavior
        StronglyTyped
        StringTyped
    End Enum

    Public Enum ColumnFilter
        Value
        DisplayText
    End Enum

    Public Class FilterPredicate
        Public Property FilterType As FilterType
        Public Property FilterValue As Object
        Public Property PredicateType As PredicateType
        Public Property FilterBehavior As FilterBehavior
        Public Property FilterMode As ColumnFilter
        ' Kept with the condition; the row filter compares as its data table does.
        Public Property IsCaseSensitive As Boolean
    End Class

End Namespace
