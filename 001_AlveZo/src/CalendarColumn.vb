''' <summary>
''' A DataGridView column whose cells are edited with a date picker (controller holidays and
''' holiday ranges in frmEWS). The cell value is a Date; it is shown in the short date form.
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

    ''' <summary>
    ''' The base constructor makes a CalendarCell the cell template, and each cell of a new row is
    ''' cloned from it, so every cell in the column gets the date format and the picker editor.
    ''' </summary>
    Public Sub New()
        MyBase.New(New CalendarCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' This passes only when the value's type is CalendarCell or one of its base types;
            ' Nothing is let through unchecked.
            If value IsNot Nothing AndAlso Not value.GetType().IsAssignableFrom(GetType(CalendarCell)) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

End Class

Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        ' "d" is the current culture's short date pattern, applied when the Date value is
        ' formatted for display.
        Me.Style.Format = "d"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' MyBase (DataGridViewTextBoxCell) is not called: under Mono it puts its own text box in the grid in place of
        ' the picker; the grid gives the picker the cell's style and value itself
        Dim ctl As DateTimePickerEditingControl = CType(DataGridView.EditingControl, DateTimePickerEditingControl)
        ' Format and ShowUpDown are set on every edit because the grid reuses one editing control
        ' of this type, and a TimeCell may have left it at Custom with up-down.
        ctl.Format = DateTimePickerFormat.Short
        ctl.ShowUpDown = False
        ' A value that is not a date, such as an empty new-row cell, starts the picker at today's
        ' midnight.
        If IsDate(Me.Value) Then ctl.Value = CDate(Me.Value) Else ctl.Value = Now.Date
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' The grid hosts a control of this type while the cell is edited; the cast in
            ' InitializeEditingControl relies on it.
            Return GetType(DateTimePickerEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' With ValueType Date, the text returned by the editor is parsed back into a Date when
            ' the edit is committed.
            Return GetType(Date)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            ' A new row starts at today with the time 00:00.
            Return Now.Date
        End Get
    End Property

End Class

''' <summary>
''' The date/time picker shown in a CalendarCell or TimeCell while it is edited.
''' </summary>
Public Class DateTimePickerEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

    ''' <summary>
    ''' Set by the grid through EditingControlDataGridView; it stays Nothing until then.
    ''' </summary>
    Private dataGridViewControl As DataGridView
    ''' <summary>
    ''' Set by OnValueChanged; the grid reads and resets it through EditingControlValueChanged.
    ''' </summary>
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer

    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' The text uses the picker's own pattern, so a TimeCell edit at Custom "HH:mm" gives
            ' something like "08:30" and a CalendarCell edit gives the short date.
            Return Me.Value.ToString(Me.CustomFormatOrDefault())
        End Get
        Set(ByVal value As Object)
            ' A non-string or unparsable value leaves the picker unchanged, and nothing is thrown.
            If TypeOf value Is String Then
                Dim d As Date
                If Date.TryParse(CStr(value), d) Then Me.Value = d
            End If
        End Set
    End Property

    Private Function CustomFormatOrDefault() As String
        ' A Custom format with an empty CustomFormat falls through to "d", as does the Long
        ' format.
        If Me.Format = DateTimePickerFormat.Custom AndAlso Not String.IsNullOrEmpty(Me.CustomFormat) Then Return Me.CustomFormat
        If Me.Format = DateTimePickerFormat.Time Then Return "T"
        Return "d"
    End Function

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return EditingControlFormattedValue
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' Only the font and the calendar drop-down colors follow the cell style.
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Masking with KeyCode drops Shift, Ctrl and Alt, so Shift+Left is treated as Left.
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                ' Any other key, such as Tab or Enter, goes to the grid whenever the grid wants
                ' it.
                Return Not dataGridViewWantsInputKey
        End Select
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' NotifyCurrentCellDirty tells the grid the cell holds an uncommitted change; it is
        ' skipped while no grid is attached.
        valueIsChanged = True
        If dataGridViewControl IsNot Nothing Then dataGridViewControl.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub

End Class
