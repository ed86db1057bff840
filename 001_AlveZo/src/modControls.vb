''' <summary>
''' Helpers for controls: double buffering of a control that does not expose it, and the item
''' (name shown, RedBr kept) of the scenario lists.
''' </summary>
Module modControls

    ''' <summary>
    ''' Sets the protected DoubleBuffered property of a control (grids, layout panels) to stop
    ''' flicker while it repaints.
    ''' </summary>
    Friend Sub DoubleBuffered(ByVal ctrl As Control, ByVal blnEnable As Boolean)
        Try
            Dim pi As Reflection.PropertyInfo = GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            pi.SetValue(ctrl, blnEnable, Nothing)
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, ctrl.Name, 0, Nothing, 0)
        End Try
    End Sub

    ''' <summary>
    ''' A list item that shows Name and keeps the RedBr of its row.
    ''' </summary>
    Friend Class CheckListItem
        Public Property Name As String
        Public Property RedBr As Integer

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

End Module
