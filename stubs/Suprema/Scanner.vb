' Stands in for the Suprema fingerprint scanner library (UFScannerManager, UFScanner, UFS_STATUS).
' A device: no scanner is attached to this machine, so Init succeeds and the scanner list stays empty.
Imports System.Collections.ObjectModel
Imports System.Windows.Forms

Namespace Suprema

    Public Enum UFS_STATUS As Integer
        UFS_OK = 0
        UFS_ERROR = -1
    End Enum

    Public Class UFScanner
        Public Property Timeout As Integer
        Public Property TemplateSize As Integer
        Public Property nTemplateType As Integer
        Public Property DetectCore As Boolean
        Public Property Sensitivity As Integer
    End Class

    Public Class UFScannerManager
        Private ReadOnly _Owner As Form
        Private ReadOnly _Scanners As New List(Of UFScanner)

        Public Sub New(ByVal owner As Form)
            _Owner = owner
        End Sub

        ''' <summary>Looks for attached scanners; none are attached here, so the list stays empty.</summary>
        Public Function Init() As UFS_STATUS
            _Scanners.Clear()
            Return UFS_STATUS.UFS_OK
        End Function

        Public ReadOnly Property Scanners As ReadOnlyCollection(Of UFScanner)
            Get
                Return _Scanners.AsReadOnly()
            End Get
        End Property
    End Class

End Namespace
