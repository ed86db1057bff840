' Stands in for the Windows service manager's database of services (Mono has no service manager):
' the services nssm.exe installs are kept in Services.txt beside this library (compiled into
' nssm.exe too), one a line: name, program, id and start time of the process last started for it
' (0 before). A service runs as its own session: "mono program" under its own Xvfb (a service has
' no visible desktop), in the program's folder, its output appended to "<name> service.log" beside
' the registry.
Imports System.IO

Namespace Global.System.ServiceProcess

    Friend NotInheritable Class ServiceEntry
        Friend Name As String
        Friend ExePath As String
        Friend Pid As Integer
        Friend StartTime As Long
    End Class

    Friend NotInheritable Class ServiceRegistry

        Private Declare Function kill Lib "libc" (ByVal pid As Integer, ByVal sig As Integer) As Integer
        Private Const SIGTERM As Integer = 15

        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property FolderPath As String
            Get
                ' A program started as "folder\name.exe" has that as its location.
                Return Path.GetDirectoryName(GetType(ServiceRegistry).Assembly.Location.Replace("\"c, Path.DirectorySeparatorChar))
            End Get
        End Property

        Friend Shared ReadOnly Property FilePath As String
            Get
                Return Path.Combine(FolderPath, "Services.txt")
            End Get
        End Property

        Friend Shared Function fnRead() As List(Of ServiceEntry)
            Dim lstServices As New List(Of ServiceEntry)
            If Not File.Exists(FilePath) Then Return lstServices
            For Each strLine As String In File.ReadAllLines(FilePath)
                Dim arrPole() As String = strLine.Split(ControlChars.Tab)
                If arrPole.Length < 4 Then Continue For
                lstServices.Add(New ServiceEntry With {.Name = arrPole(0), .ExePath = arrPole(1), .Pid = CInt(arrPole(2)), .StartTime = CLng(arrPole(3))})
            Next
            Return lstServices
        End Function

        ''' <summary>Written whole to a new file that then takes the old one's place, so a reader never sees half a file.</summary>
        Friend Shared Sub subWrite(lstServices As List(Of ServiceEntry))
            Dim strNew As String = FilePath & ".new"
            File.WriteAllLines(strNew, lstServices.Select(Function(s) String.Join(ControlChars.Tab, s.Name, s.ExePath, s.Pid, s.StartTime)).ToArray())
            If File.Exists(FilePath) Then File.Delete(FilePath)
            File.Move(strNew, FilePath)
        End Sub

        ''' <summary>Service names are matched without regard to case, as the service manager does.</summary>
        Friend Shared Function fnFind(lstServices As List(Of ServiceEntry), strName As String) As ServiceEntry
            Return lstServices.FirstOrDefault(Function(s) String.Equals(s.Name, strName, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Fields 3 on of /proc/pid/stat (state, parent, group, ...), Nothing when there is no such process.</summary>
        Private Shared Function fnStat(pid As Integer) As String()
            Try
                Dim strStat As String = File.ReadAllText("/proc/" & pid & "/stat")
                Return strStat.Substring(strStat.LastIndexOf(")"c) + 2).Split(" "c)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>Start time of a live process (field 22 of /proc/pid/stat), -1 when there is none.</summary>
        Private Shared Function fnProcessStartTime(pid As Integer) As Long
            Dim arrPole() As String = fnStat(pid)
            If arrPole Is Nothing OrElse arrPole(0) = "Z" Then Return -1
            Return CLng(arrPole(19))
        End Function

        ''' <summary>Running while the process started for it lives (the start time guards against a reused id).</summary>
        Friend Shared Function fnIsRunning(s As ServiceEntry) As Boolean
            Return s.Pid > 0 AndAlso fnProcessStartTime(s.Pid) = s.StartTime
        End Function

        ''' <summary>
        ''' Starts the service's program in a session of its own (setsid keeps the process id, so the
        ''' id is also the session's process group) and records the id.
        ''' </summary>
        Friend Shared Sub subStart(s As ServiceEntry)
            If Not File.Exists(s.ExePath) Then Throw New InvalidOperationException("Cannot start service " & s.Name & ": " & s.ExePath & " not found.")
            Dim psi As New ProcessStartInfo("/bin/sh") With {.UseShellExecute = False, .WorkingDirectory = Path.GetDirectoryName(s.ExePath)}
            psi.Arguments = "-c 'if command -v xvfb-run >/dev/null; then exec setsid xvfb-run -a -s ""-screen 0 1280x1024x24 -noreset"" mono ""$SERVICE_EXE""; else exec setsid mono ""$SERVICE_EXE""; fi >>""$SERVICE_LOG"" 2>&1 </dev/null'"
            psi.EnvironmentVariables("SERVICE_EXE") = s.ExePath
            psi.EnvironmentVariables("SERVICE_LOG") = Path.Combine(FolderPath, s.Name & " service.log")
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            psi.EnvironmentVariables.Remove("DISPLAY")
            Dim prc As Process = Process.Start(psi)
            s.Pid = prc.Id
            s.StartTime = fnProcessStartTime(prc.Id)
        End Sub

        ''' <summary>
        ''' Ends the service's process group: every member but the leader (the program and its Xvfb)
        ''' until the leader, xvfb-run, has cleared up after them and ended (members it starts late
        ''' are caught too); the whole group when that takes over five seconds. The service counts
        ''' as stopped once the leader is gone.
        ''' </summary>
        Friend Shared Sub subStop(s As ServiceEntry)
            Dim dtKraj As Date = Now.AddSeconds(5)
            Do While fnIsRunning(s) AndAlso Now < dtKraj
                For Each strDir As String In Directory.GetDirectories("/proc")
                    Dim pid As Integer
                    If Not Integer.TryParse(Path.GetFileName(strDir), pid) OrElse pid = s.Pid Then Continue For
                    Dim arrPole() As String = fnStat(pid)
                    If arrPole IsNot Nothing AndAlso arrPole(2) = s.Pid.ToString() Then kill(pid, SIGTERM)
                Next
                Threading.Thread.Sleep(100)
            Loop
            If fnIsRunning(s) Then kill(-s.Pid, SIGTERM)
        End Sub

    End Class

End Namespace
