''' <summary>
''' A text box for hexadecimal keys and IDs (encryption settings): only the digits 0-9, the
''' letters A-F (either case) and Backspace are let through.
''' </summary>
Public Class TextBoxHex
    Inherits System.Windows.Forms.TextBox

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case AscW(e.KeyChar)
            Case 48 To 57, 65 To 70, 97 To 102, Keys.Back
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
        MyBase.OnKeyPress(e)
    End Sub

End Class
