''' <summary>
''' Helpers for controls: double buffering of a control that does not expose it, list boxes' and
''' labels' text colour under Mono, and the item (name shown, RedBr kept) of the scenario lists.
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
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, ctrl.Name, 0, Nothing, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Every list box under ctrl that sets no fore colour of its own (it has its parent's) shows window
    ''' text, as on .NET: Mono gives it its parent's colour, so the Scenarios screen's lists under their
    ''' panels' white headers showed white names on white.
    ''' </summary>
    Friend Sub subListBoxesWindowText(ByVal ctrl As Control)
        For Each ctrX As Control In ctrl.Controls
            If TypeOf ctrX Is ListBox AndAlso ctrX.ForeColor = ctrl.ForeColor Then ctrX.ForeColor = SystemColors.WindowText
            subListBoxesWindowText(ctrX)
        Next
    End Sub

    ''' <summary>
    ''' Every label under ctrl whose fore colour is transparent shows it opaque, as .NET paints it (white
    ''' for Color.Transparent): Mono paints no text at all, so the PROX USB XS pages' labels on their blue
    ''' were not to be seen.
    ''' </summary>
    Friend Sub subLabelsOpaqueText(ByVal ctrl As Control)
        For Each ctrX As Control In ctrl.Controls
            If TypeOf ctrX Is Label AndAlso ctrX.ForeColor.A = 0 Then ctrX.ForeColor = Color.FromArgb(255, ctrX.ForeColor)
            subLabelsOpaqueText(ctrX)
        Next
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
