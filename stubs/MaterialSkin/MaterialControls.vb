' Stands in for the MaterialSkin controls library (MaterialSkin, MaterialSkin.Controls).
' Each control is the plain WinForms control nearest in kind; the Material look (Depth, MouseState,
' density, accent colours, ripple) is kept as plain settings and not drawn.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace MaterialSkin

    Public Enum MouseState
        HOVER
    End Enum

End Namespace

Namespace MaterialSkin.Controls

    Public Class MaterialForm
        Inherits Form
    End Class

    Public Class MaterialLabel
        Inherits Label
        Public Property Depth As Integer
        Public Property MouseState As MouseState
    End Class

    Public Class MaterialButton
        Inherits Button

        Public Enum MaterialButtonType
            Contained
        End Enum

        Public Enum MaterialButtonDensity
            [Default]
        End Enum

        Public Property Depth As Integer
        Public Property MouseState As MouseState
        Public Property Type As MaterialButtonType
        Public Property Density As MaterialButtonDensity
        Public Property HighEmphasis As Boolean
        Public Property UseAccentColor As Boolean
        Public Property NoAccentTextColor As Color

        ' The button's icon is shown left of its text.
        Public Property Icon As Image
            Get
                Return Me.Image
            End Get
            Set(value As Image)
                Me.Image = value
                If value IsNot Nothing Then Me.ImageAlign = ContentAlignment.MiddleLeft
            End Set
        End Property
    End Class

    Public Class MaterialCheckbox
        Inherits CheckBox

        Public Property Depth As Integer
        Public Property MouseState As MouseState
        Public Property MouseLocation As Point
        Public Property Ripple As Boolean
        ' A read-only box keeps its state when clicked; the program still sets Checked.
        Public Property [ReadOnly] As Boolean

        Protected Overrides Sub OnClick(e As EventArgs)
            If Me.ReadOnly Then Return
            MyBase.OnClick(e)
        End Sub
    End Class

    Public Class MaterialSlider
        Inherits TrackBar

        Public Delegate Sub ValueChangedEventHandler(sender As Object, newValue As Integer)
        Public Shadows Event onValueChanged As ValueChangedEventHandler

        Public Property Depth As Integer
        Public Property MouseState As MouseState
        Public Property ShowText As Boolean
        Public Property ShowValue As Boolean
        Public Property ValueMax As Integer
        Public Property ValueSuffix As String

        ' The highest value the slider can take.
        Public Property RangeMax As Integer
            Get
                Return Me.Maximum
            End Get
            Set(value As Integer)
                Me.Maximum = value
            End Set
        End Property

        Public Sub New()
            AddHandler MyBase.ValueChanged, AddressOf subValueChanged
        End Sub

        Private Sub subValueChanged(sender As Object, e As EventArgs)
            RaiseEvent onValueChanged(Me, Me.Value)
        End Sub
    End Class

    Public Class MaterialProgressBar
        Inherits ProgressBar
        Public Property Depth As Integer
        Public Property MouseState As MouseState
    End Class

    Public Class MaterialTabControl
        Inherits TabControl
        Public Property Depth As Integer
        Public Property MouseState As MouseState

        ' Mono's TabControl sizes its pages to its display area on a Font change also before its window
        ' exists (a size change does so only after), so the designer's Font line left the pages at the
        ' area of a new 200 x 100 control, and ResumeLayout(False) measured their anchored controls from
        ' it: until the window exists the pages keep their own bounds.
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            Dim arrBounds() As Rectangle = TabPages.Cast(Of TabPage).Select(Function(tp) tp.Bounds).ToArray
            MyBase.OnFontChanged(e)
            If IsHandleCreated Then Return
            For i As Integer = 0 To arrBounds.Length - 1
                TabPages(i).Bounds = arrBounds(i)
            Next
        End Sub
    End Class

    ' A strip of tab headers for a MaterialTabControl: one header per tab page, the selected one
    ' underlined; a click selects that page.
    Public Class MaterialTabSelector
        Inherits Control

        Public Enum CustomCharacterCasing
            Normal
        End Enum

        Private mtcBase As MaterialTabControl
        Private mintIndicatorHeight As Integer = 2

        Public Property Depth As Integer
        Public Property MouseState As MouseState
        Public Property CharacterCasing As CustomCharacterCasing

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property TabIndicatorHeight As Integer
            Get
                Return mintIndicatorHeight
            End Get
            Set(value As Integer)
                mintIndicatorHeight = value
                Invalidate()
            End Set
        End Property

        Public Property BaseTabControl As MaterialTabControl
            Get
                Return mtcBase
            End Get
            Set(value As MaterialTabControl)
                If mtcBase IsNot Nothing Then
                    RemoveHandler mtcBase.SelectedIndexChanged, AddressOf subBaseChanged
                    RemoveHandler mtcBase.ControlAdded, AddressOf subBaseChanged
                    RemoveHandler mtcBase.ControlRemoved, AddressOf subBaseChanged
                End If
                mtcBase = value
                If mtcBase IsNot Nothing Then
                    AddHandler mtcBase.SelectedIndexChanged, AddressOf subBaseChanged
                    AddHandler mtcBase.ControlAdded, AddressOf subBaseChanged
                    AddHandler mtcBase.ControlRemoved, AddressOf subBaseChanged
                End If
                Invalidate()
            End Set
        End Property

        Private Sub subBaseChanged(sender As Object, e As EventArgs)
            Invalidate()
        End Sub

        Private Function fnHeaderRect(index As Integer) As Rectangle
            Dim intCount As Integer = mtcBase.TabPages.Count
            Dim intWidth As Integer = ClientSize.Width \ Math.Max(intCount, 1)
            Return New Rectangle(index * intWidth, 0, intWidth, ClientSize.Height)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mtcBase Is Nothing Then Return
            For i As Integer = 0 To mtcBase.TabPages.Count - 1
                Dim rect As Rectangle = fnHeaderRect(i)
                TextRenderer.DrawText(e.Graphics, mtcBase.TabPages(i).Text, Font, rect, ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                If i = mtcBase.SelectedIndex Then
                    Using br As New SolidBrush(ForeColor)
                        e.Graphics.FillRectangle(br, rect.X, rect.Bottom - mintIndicatorHeight, rect.Width, mintIndicatorHeight)
                    End Using
                End If
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If mtcBase Is Nothing Then Return
            For i As Integer = 0 To mtcBase.TabPages.Count - 1
                If fnHeaderRect(i).Contains(e.Location) Then
                    mtcBase.SelectedIndex = i
                    Exit For
                End If
            Next
        End Sub
    End Class

End Namespace
