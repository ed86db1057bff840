' Stands in for System.ServiceProcess.ServiceController and ServiceControllerStatus (under Mono every
' ServiceController member but the constructor throws NotImplementedException): the services are
' those in the registry file that nssm.exe writes (ServiceRegistry); Start runs the service's
' program, Stop ends it, Status says whether its process is alive.
Namespace Global.System.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        StartPending = 2
        StopPending = 3
        Running = 4
    End Enum

    Public Class ServiceController

        Private ReadOnly mstrName As String

        Public Sub New(name As String)
            mstrName = name
        End Sub

        ''' <summary>Every installed service.</summary>
        Public Shared Function GetServices() As ServiceController()
            Return ServiceRegistry.fnRead().Select(Function(s) New ServiceController(s.Name)).ToArray()
        End Function

        Private Function fnEntry() As ServiceEntry
            Dim s As ServiceEntry = ServiceRegistry.fnFind(ServiceRegistry.fnRead(), mstrName)
            If s Is Nothing Then Throw New InvalidOperationException("Service " & mstrName & " was not found on computer '.'.")
            Return s
        End Function

        ''' <summary>nssm gives a service its name as display name.</summary>
        Public ReadOnly Property DisplayName As String
            Get
                Return fnEntry().Name
            End Get
        End Property

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Return If(ServiceRegistry.fnIsRunning(fnEntry()), ServiceControllerStatus.Running, ServiceControllerStatus.Stopped)
            End Get
        End Property

        Public Sub Start()
            Dim lstServices As List(Of ServiceEntry) = ServiceRegistry.fnRead()
            Dim s As ServiceEntry = ServiceRegistry.fnFind(lstServices, mstrName)
            If s Is Nothing Then Throw New InvalidOperationException("Service " & mstrName & " was not found on computer '.'.")
            If ServiceRegistry.fnIsRunning(s) Then Throw New InvalidOperationException("An instance of the service is already running.")
            ServiceRegistry.subStart(s)
            ServiceRegistry.subWrite(lstServices)
        End Sub

        Public Sub [Stop]()
            Dim s As ServiceEntry = fnEntry()
            If Not ServiceRegistry.fnIsRunning(s) Then Throw New InvalidOperationException("Cannot stop " & mstrName & " service: the service has not been started.")
            ServiceRegistry.subStop(s)
        End Sub

        ''' <summary>Waits until the service has the status, up to the time given.</summary>
        Public Sub WaitForStatus(desiredStatus As ServiceControllerStatus, timeout As TimeSpan)
            Dim dtKraj As Date = Now.Add(timeout)
            Do Until Status = desiredStatus
                If Now > dtKraj Then Throw New TimeoutException("Time out has expired and the operation has not been completed.")
                Threading.Thread.Sleep(250)
            Loop
        End Sub

    End Class

End Namespace
