Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' A panel with rounded corners: Edge is the corner diameter, the border is drawn with
''' BorderColor and penWidth. No namespace of its own, so it takes the root namespace of the
''' project that compiles it (Card_designer.ShapedPanel in 008, AlveZo.ShapedPanel in 001).
''' </summary>
Public Class ShapedPanel
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' Border colour read by OnPaint. Changing it only repaints the panel and leaves the Region as
    ''' it is, because the Region depends on Edge and size alone.
    ''' </summary>
    Private clrBorderColor As Color = Color.Black
    Private intEdge As Integer = 20
    Private sngPenWidth As Single = 1.0!

    Public Sub New()
        MyBase.New()
        ' UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer lets OnPaint draw the
        ' rounded border without flicker. ResizeRedraw repaints the whole panel on every resize,
        ' so the border follows the new size.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    <DefaultValue(GetType(Color), "Black")>
    Public Property BorderColor() As Color
        Get
            Return clrBorderColor
        End Get
        Set(ByVal value As Color)
            clrBorderColor = value
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(20)>
    Public Property Edge() As Integer
        Get
            Return intEdge
        End Get
        Set(ByVal value As Integer)
            ' Negative values are clamped to 0, which fnRoundedPath turns into a plain rectangle.
            ' The Region is rebuilt here because its corners depend on this diameter.
            intEdge = Math.Max(0, value)
            subSetRegion()
            Me.Invalidate()
        End Set
    End Property

    <DefaultValue(1.0!)>
    Public Property penWidth() As Single
        Get
            Return sngPenWidth
        End Get
        Set(ByVal value As Single)
            sngPenWidth = value
            Me.Invalidate()
        End Set
    End Property

    Private Function fnRoundedPath(ByVal rect As Rectangle) As GraphicsPath
        Dim path As New GraphicsPath()
        ' The diameter is capped by the shorter side so the arcs always fit. For example, Edge 20
        ' on a 300x12 rectangle gives d = 12.
        Dim d As Integer = Math.Min(intEdge, Math.Min(rect.Width, rect.Height))
        If d <= 0 Then
            path.AddRectangle(rect)
            Return path
        End If
        ' Four quarter arcs, each in a d x d box in a corner, run clockwise from the top-left one,
        ' which starts at 180 degrees. CloseFigure and the path itself join them with the straight
        ' edges.
        path.AddArc(rect.X, rect.Y, d, d, 180, 90)
        path.AddArc(rect.Right - d, rect.Y, d, d, 270, 90)
        path.AddArc(rect.Right - d, rect.Bottom - d, d, d, 0, 90)
        path.AddArc(rect.X, rect.Bottom - d, d, d, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    Private Sub subSetRegion()
        ' Skipped while the panel has no area. OnSizeChanged calls this again once a real size is
        ' set.
        If Me.Width <= 0 OrElse Me.Height <= 0 Then Exit Sub
        Using path As GraphicsPath = fnRoundedPath(New Rectangle(0, 0, Me.Width, Me.Height))
            ' The Region clips the panel, and every child drawn on it, to the rounded outline.
            Me.Region = New Region(path)
        End Using
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        subSetRegion()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        ' The border is inset by half the pen width, rounded up, so the stroke stays inside the
        ' clipped area. For example, with penWidth 3 and Width 100 the inset is 2 and the path
        ' width is 100 - 1 - 4 = 95.
        Dim intInset As Integer = CInt(Math.Ceiling(sngPenWidth / 2))
        Dim rect As New Rectangle(intInset, intInset, Me.Width - 1 - 2 * intInset, Me.Height - 1 - 2 * intInset)
        If rect.Width <= 0 OrElse rect.Height <= 0 Then Exit Sub
        Using path As GraphicsPath = fnRoundedPath(rect)
            Using pen As New Pen(clrBorderColor, sngPenWidth)
                e.Graphics.DrawPath(pen, path)
            End Using
        End Using
    End Sub

End Class
