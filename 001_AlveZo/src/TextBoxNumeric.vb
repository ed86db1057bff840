''' <summary>
''' A text box for whole numbers (encryption offset): only the digits 0-9 and Backspace are let
''' through.
''' </summary>
Public Class TextBoxNumeric
    Inherits System.Windows.Forms.TextBox

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case AscW(e.KeyChar)
            Case 48 To 57, Keys.Back
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
        MyBase.OnKeyPress(e)
    End Sub

End Class
