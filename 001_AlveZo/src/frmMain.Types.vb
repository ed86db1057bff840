' Nested helper types for the main form: a serializable description of one grid column filter, an
' auto-size controller that gives event image cells a fixed height, and a plain record of a
' dragged item.
Imports Syncfusion.WinForms.DataGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <Serializable()>
    Public Structure EventFilter
        Public ColumnName As String
        Public FilterType As Syncfusion.Data.FilterType
        Public Property FilterValue As Object
        Public Property PredicateType As Syncfusion.Data.PredicateType
        Public Property FilterBehavior As Syncfusion.Data.FilterBehavior
        Public Property IsCaseSensitive As Boolean
        Public Property FilterMode As Syncfusion.Data.ColumnFilter
    End Structure

    Public Class CustomAutoSizeController
        Inherits AutoSizeController

        Public Sub New(ByVal grid As SfDataGrid)
            MyBase.New(grid)
        End Sub

        ''' <summary>
        ''' Only cells of the column mapped as colEventImage, in a DataRowView row whose
        ''' colUserRedBr is nonzero and whose image is not DBNull, get a fixed 124-pixel width and
        ''' the height from the EventUserImageHeigth setting; all other cells, including null
        ''' images, fall through to the base sizing.
        ''' </summary>
        Protected Overrides Function GetCellHeight(ByVal clientSize As Size, ByVal column As GridColumn, ByVal data As Object) As Size
            ' Set row height of column "Image"
            If column.MappingName = "colEventImage" Then
                Dim drv As DataRowView = TryCast(data, DataRowView)
                If drv IsNot Nothing AndAlso CInt(drv("colUserRedBr")) <> 0 AndAlso Not IsDBNull(drv("colEventImage")) Then
                    Return New Size(124, My.Settings.EventUserImageHeigth)
                End If
            End If

            Return MyBase.GetCellHeight(clientSize, column, data)
        End Function
    End Class

    Public Structure ItemDraged
        Public ItemType As Integer
        Public ItemRedBr As Integer
        Public ItemText As String
        Public ItemImageKey As String
    End Structure

End Class
