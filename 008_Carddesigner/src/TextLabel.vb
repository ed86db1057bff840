''' <summary>
''' A fixed-text label element for the card face that carries a display text and a side flag.
''' </summary>
Public Class TextLabel
    Inherits Label

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' MyClass.New runs this class's parameterless constructor, so InitializeComponent runs
        ' before the label is added to the container.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()
        ' Drawn with DrawString as the card prints: Mono's other text drawing leaves out a line its
        ' box is short of, and the selection border takes 2 pixels off a box sized to the text.
        Me.UseCompatibleTextRendering = True

    End Sub

    Private _DisplayText As String
    <System.ComponentModel.Browsable(True)> _
    Public Property DisplayText As String
        Get
            Return _DisplayText
        End Get
        Set(ByVal value As String)
            _DisplayText = value
        End Set
    End Property

    ''' <summary>
    ''' FrontSide starts as False, and DisplayText as Nothing, until they are set.
    ''' </summary>
    Private _FrontSide As Boolean
    <System.ComponentModel.Browsable(True)> _
    Public Property FrontSide As Boolean
        Get
            Return _FrontSide
        End Get
        Set(ByVal value As Boolean)
            _FrontSide = value
        End Set
    End Property
End Class
