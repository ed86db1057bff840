''' <summary>
''' A label element for the card face that adds DataItem and Expand to the display text and side
''' flag.
''' </summary>
Public Class DataLabel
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

    ''' <summary>
    ''' All four properties are plain stored values with no checks. DataItem and DisplayText start
    ''' as Nothing, and FrontSide and Expand start as False.
    ''' </summary>
    Private _DataItem As String
    <System.ComponentModel.Browsable(True)> _
    Public Property DataItem As String
        Get
            Return _DataItem
        End Get
        Set(ByVal value As String)
            _DataItem = value
        End Set
    End Property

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

    Private _Expand As Boolean
    <System.ComponentModel.Browsable(True)> _
    Public Property Expand As Boolean
        Get
            Return _Expand
        End Get
        Set(ByVal value As Boolean)
            _Expand = value
        End Set
    End Property
End Class
