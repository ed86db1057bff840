' Stands in for UWS.Framework.SystemUtilites of the UltiDev web server: whether a TCP port can be listened on.
Imports System.Net
Imports System.Net.Sockets

Namespace UWS.Framework

    Public NotInheritable Class SystemUtilites

        ''' <summary>True when nothing listens on the port yet (a listener on all addresses can be opened).</summary>
        Public Shared Function IsPortFree(ByVal intPort As UShort) As Boolean
            Dim tcpListener As New TcpListener(IPAddress.Any, intPort)
            Try
                tcpListener.Start()
                Return True
            Catch ex As SocketException
                Return False
            Finally
                tcpListener.Stop()
            End Try
        End Function

    End Class

End Namespace
