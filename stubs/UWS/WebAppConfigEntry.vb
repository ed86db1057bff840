' Stands in for the UltiDev web server's application entry (UWS.Configuration.WebAppConfigEntry and the
' types it uses): what one registered web application is, as the Metabase stand-in keeps it in its file.
Imports System.Net

Namespace UWS.Configuration

    Public Enum ApplicationType
        STATIC_PAGES_ONLY
    End Enum

    Public Enum RuntimeVersion
        Version4
    End Enum

    ''' <summary>One address the application listens on, as "http://host:port/" ("*" for every address).</summary>
    Public Class ListenAddress
        Public Property Url As String

        Public Sub New(ByVal strUrl As String)
            Url = strUrl
        End Sub

        Public Function GetPort() As Integer
            Return New Uri(Url.Replace("://*", "://localhost").Replace("://+", "://localhost")).Port
        End Function

        Friend Function GetHost() As String
            Dim strHost As String = Url.Substring(Url.IndexOf("://") + 3)
            Return strHost.Substring(0, strHost.LastIndexOf(":"c))
        End Function
    End Class

    Public Class ListenAddressList
        Inherits List(Of ListenAddress)

        Public Overloads Sub Add(ByVal strUrl As String)
            MyBase.Add(New ListenAddress(strUrl))
        End Sub
    End Class

    Public Class WebAppConfigEntry
        Public Property AppID As Guid
        Public Property ApplicationName As String
        Public Property PhysicalDirectory As String
        Public Property VirtualDirectory As String
        Public Property DefaultDocument As String
        Public Property AuthenicationMode As AuthenticationSchemes = AuthenticationSchemes.Anonymous
        Public Property CompressResponseIfPossible As Boolean
        Public Property AllowDirectoryListing As Boolean
        Public Property BypassAppServerForStaticContent As Boolean
        Public Property AppType As ApplicationType
        Public Property ListenAddresses As New ListenAddressList

        ' Kept by the Metabase stand-in: the runtime asked for and the serving processes started for it.
        Friend Property Runtime As RuntimeVersion
        Friend Property intFastCgiPid As Integer
        Friend Property intNginxPid As Integer

        ''' <summary>The addresses a browser on strHost opens, one per listen address.</summary>
        Public Function GetBrowseUrls(ByVal strHost As String) As String()
            Dim lstUrls As New List(Of String)
            For Each listenAddress As ListenAddress In ListenAddresses
                Dim strListenHost As String = listenAddress.GetHost()
                If strListenHost = "*" OrElse strListenHost = "+" Then strListenHost = strHost
                lstUrls.Add("http://" & strListenHost & ":" & listenAddress.GetPort().ToString() & "/")
            Next
            Return lstUrls.ToArray()
        End Function

    End Class

End Namespace
