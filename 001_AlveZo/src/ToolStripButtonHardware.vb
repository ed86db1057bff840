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
    ''' was given, whatever its items need, so the bottom strip showed only the name's last line: on its
    ''' strip (not in the overflow), or renamed there, the button raises a lower strip to its own height.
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
        Dim intHeight As Integer = GetPreferredSize(Size.Empty).Height + Margin.Vertical + ts.Padding.Vertical
        If ts.Height < intHeight Then ts.Height = intHeight
    End Sub
End Class
