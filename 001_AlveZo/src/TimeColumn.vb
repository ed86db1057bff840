''' <summary>
''' A DataGridView column whose cells hold a time of day (the begin and end of a controller time
''' zone in frmEWS), shown as HH:mm and edited with an up-down time picker.
''' </summary>
Public Class TimeColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New TimeCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            If value IsNot Nothing AndAlso Not value.GetType().IsAssignableFrom(GetType(TimeCell)) Then
                Throw New InvalidCastException("Must be a TimeCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

End Class

Public Class TimeCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        Me.Style.Format = "HH:mm"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' MyBase (DataGridViewTextBoxCell) is not called: under Mono it puts its own text box in the grid in place of
        ' the picker; the grid gives the picker the cell's style and value itself
        Dim ctl As DateTimePickerEditingControl = CType(DataGridView.EditingControl, DateTimePickerEditingControl)
        ctl.Format = DateTimePickerFormat.Custom
        ctl.CustomFormat = "HH:mm"
        ctl.ShowUpDown = True
        If IsDate(Me.Value) Then ctl.Value = CDate(Me.Value) Else ctl.Value = Now.Date
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(DateTimePickerEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(Date)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return Now.Date
        End Get
    End Property

End Class
