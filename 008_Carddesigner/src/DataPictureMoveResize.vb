''' <summary>
''' Move and resize for the user photo (DataPictureBox): the same dragging as ControlMoveRersize.
''' </summary>
Public Class DataPictureMoveResize
    Inherits ControlMoveRersize

    Public Sub New(ByVal SourcePicture As DataPictureBox)
        MyBase.New(SourcePicture)
    End Sub
End Class
