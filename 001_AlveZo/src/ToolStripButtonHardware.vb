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
End Class
