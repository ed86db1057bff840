Public Class ToolStripButtonHardware
    Inherits ToolStripDropDownButton

    Public ButtonType As Integer
    Public RedBr As Integer

    ''' <summary>
    ''' Only stores the name, type and RedBr; no text or image is set here.
    ''' </summary>
    Public Sub New(ButtonName As String, _ButtonType As Integer, ItemRedBr As Integer)
        Me.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        Me.TextImageRelation = TextImageRelation.ImageAboveText
        Me.Name = ButtonName
        ButtonType = _ButtonType
        RedBr = ItemRedBr
    End Sub

    ''' <summary>
    ''' The buttons of one kind share one drop-down menu: the button dropping it down owns it, as on .NET
    ''' (Mono leaves it with the last button given it, maybe one since deleted), and its item is the one the
    ''' menu's Opening and commands act on (ItemClickedRedBr), from the strip and from its overflow alike (the
    ''' strip's ItemClicked does not come for a button in the overflow).
    ''' </summary>
    Protected Overrides Sub OnDropDownShow(e As EventArgs)
        DropDown.OwnerItem = Me
        frmMain.ItemClickedRedBr = RedBr
        MyBase.OnDropDownShow(e)
    End Sub

    ''' <summary>
    ''' The name stands a word a line under the image. Mono keeps a strip laid out across at the height it
    ''' was given, whatever its items need, so the bottom strip showed only the name's last line. A side strip
    ''' (stacked) keeps its width until its panel lays it out again, and gives each button the height it
    ''' measured before the button stood on it (without its image, which Mono counts only there; a layout asked
    ''' for during a layout is dropped), so the button it had just taken stood cut. On its strip (not in the
    ''' overflow), or renamed there, the button raises a lower strip to its own height, widens a narrower side
    ''' strip to its own width and has the side strip laid out again after the layout under way.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(oldParent As ToolStrip, newParent As ToolStrip)
        MyBase.OnParentChanged(oldParent, newParent)
        subFitStrip()
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        subFitStrip()
    End Sub

    Private Sub subFitStrip()
        Dim ts As ToolStrip = Parent
        If ts Is Nothing OrElse ts IsNot Owner Then Exit Sub
        Dim szNeed As Size = GetPreferredSize(Size.Empty) + Margin.Size + ts.Padding.Size
        If ts.Orientation = Orientation.Vertical Then
            If ts.Width < szNeed.Width Then ts.Width = szNeed.Width
            If ts.IsHandleCreated Then ts.BeginInvoke(New MethodInvoker(AddressOf ts.PerformLayout))
        ElseIf ts.Height < szNeed.Height Then
            ts.Height = szNeed.Height
        End If
    End Sub
End Class
