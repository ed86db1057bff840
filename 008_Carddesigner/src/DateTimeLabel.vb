''' <summary>
''' A date label element for the card face (start or end of validity): besides the display text,
''' data item, side flag and Expand it keeps the three date parts, their separator and whether
''' the time goes after or before the date (DateTimeFormats).
''' </summary>
Public Class DateTimeLabel
    Inherits Label

    ' Drawn as DataLabel is (see there): with a selection border, still with its text.
    Public Sub New()
        Me.UseCompatibleTextRendering = True
    End Sub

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

    Private _DateFormat1 As String
    <System.ComponentModel.Browsable(True)> _
    Public Property DateFormat1 As String
        Get
            Return _DateFormat1
        End Get
        Set(ByVal value As String)
            _DateFormat1 = value
        End Set
    End Property

    Private _DateFormat2 As String
    <System.ComponentModel.Browsable(True)> _
    Public Property DateFormat2 As String
        Get
            Return _DateFormat2
        End Get
        Set(ByVal value As String)
            _DateFormat2 = value
        End Set
    End Property

    Private _DateFormat3 As String
    <System.ComponentModel.Browsable(True)> _
    Public Property DateFormat3 As String
        Get
            Return _DateFormat3
        End Get
        Set(ByVal value As String)
            _DateFormat3 = value
        End Set
    End Property

    Private _DateSeparator As String
    <System.ComponentModel.Browsable(True)> _
    Public Property DateSeparator As String
        Get
            Return _DateSeparator
        End Get
        Set(ByVal value As String)
            _DateSeparator = value
        End Set
    End Property

    Private _DateTimeFormat As Integer
    <System.ComponentModel.Browsable(True)> _
    Public Property DateTimeFormat As Integer
        Get
            Return _DateTimeFormat
        End Get
        Set(ByVal value As Integer)
            _DateTimeFormat = value
        End Set
    End Property
End Class
