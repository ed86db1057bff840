' Stands in for the UltiDev web server's registry (UWS.Configuration.Metabase). The registered applications
' are kept in UWS/Metabase.xml beside this library. Registering one hands the serving on to Debian's
' nginx (listening on the registered port, static files) and mono-fastcgi-server4 (ASP.NET 4 pages of the
' registered folder); unregistering stops both.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Xml.Linq

Namespace UWS.Configuration

    ''' <summary>
    ''' Keeps the registered web applications in an XML file beside the assembly and serves each one
    ''' by starting a FastCGI mono process on a unix socket of its own plus an nginx master on the
    ''' application's listen ports. Each public call that reads or changes the file holds one shared
    ''' lock, reloads the whole list with fnLoad, changes it and writes it back with subSave, so the
    ''' file is the only state that outlives a call. RegisterApplication stops and drops an entry
    ''' with the same ID only when replacing is allowed, then starts serving the new entry and saves
    ''' it together with the process ids it started. UnregisterApplication ends those processes by
    ''' their saved ids, after checking each id against /proc, and then removes the entry.
    ''' WaitForAppToStart does not take the lock; it polls until the socket file exists and the
    ''' first listen port answers over TCP.
    ''' </summary>
    Public NotInheritable Class Metabase

        Private Shared ReadOnly objLock As New Object

        Friend Shared ReadOnly Property strStateDir As String
            Get
                Return Path.Combine(Path.GetDirectoryName(GetType(Metabase).Assembly.Location), "UWS")
            End Get
        End Property

        Private Shared ReadOnly Property strMetabaseFile As String
            Get
                Return Path.Combine(strStateDir, "Metabase.xml")
            End Get
        End Property

        ''' <summary>The registered entry of the application, or a new blank entry with that ID when it is not
        ''' registered (its DefaultDocument is Nothing). With blnRegisteredOnly a missing one gives Nothing.</summary>
        Public Shared Function GetWebAppEntry(ByVal appID As Guid, ByVal blnRegisteredOnly As Boolean) As WebAppConfigEntry
            SyncLock objLock
                Dim entry As WebAppConfigEntry = fnLoad().FirstOrDefault(Function(x) x.AppID = appID)
                If entry Is Nothing AndAlso Not blnRegisteredOnly Then entry = New WebAppConfigEntry With {.AppID = appID}
                Return entry
            End SyncLock
        End Function

        ''' <summary>Registers the application and starts serving it. An entry already registered under the
        ''' same ID is stopped and replaced when blnReplace is set.</summary>
        Public Shared Sub RegisterApplication(ByVal runtime As RuntimeVersion, ByVal blnReplace As Boolean, ByVal entry As WebAppConfigEntry)
            SyncLock objLock
                Dim lstEntries As List(Of WebAppConfigEntry) = fnLoad()
                Dim oldEntry As WebAppConfigEntry = lstEntries.FirstOrDefault(Function(x) x.AppID = entry.AppID)
                If oldEntry IsNot Nothing Then
                    If Not blnReplace Then Throw New InvalidOperationException("Application " & entry.AppID.ToString() & " is already registered.")
                    subStopServing(oldEntry)
                    lstEntries.Remove(oldEntry)
                End If
                If entry.ListenAddresses.Count = 0 Then Throw New ArgumentException("The application has no listen address.")
                entry.Runtime = runtime
                subStartServing(entry)
                lstEntries.Add(entry)
                subSave(lstEntries)
            End SyncLock
        End Sub

        ''' <summary>Waits up to intTimeoutMs for the registered application to accept requests on its port.</summary>
        Public Shared Function WaitForAppToStart(ByVal appID As Guid, ByVal intTimeoutMs As Integer) As Boolean
            Dim entry As WebAppConfigEntry = GetWebAppEntry(appID, True)
            If entry Is Nothing Then Return False
            Dim dtmDeadline As DateTime = DateTime.Now.AddMilliseconds(intTimeoutMs)
            Do
                If File.Exists(fnSocketFile(entry)) AndAlso fnPortAnswers(entry.ListenAddresses(0).GetPort()) Then Return True
                Threading.Thread.Sleep(100)
            Loop While DateTime.Now < dtmDeadline
            Return False
        End Function

        Public Shared Sub UnregisterApplication(ByVal appID As Guid)
            SyncLock objLock
                Dim lstEntries As List(Of WebAppConfigEntry) = fnLoad()
                Dim entry As WebAppConfigEntry = lstEntries.FirstOrDefault(Function(x) x.AppID = appID)
                If entry Is Nothing Then Exit Sub
                subStopServing(entry)
                lstEntries.Remove(entry)
                subSave(lstEntries)
            End SyncLock
        End Sub

#Region "Serving: nginx + mono-fastcgi-server4"

        Private Shared Function fnAppDir(ByVal entry As WebAppConfigEntry) As String
            Return Path.Combine(strStateDir, entry.AppID.ToString())
        End Function

        Private Shared Function fnSocketFile(ByVal entry As WebAppConfigEntry) As String
            Return Path.Combine(fnAppDir(entry), "fastcgi.sock")
        End Function

        Private Shared Function fnPortAnswers(ByVal intPort As Integer) As Boolean
            Try
                Using tcpClient As New TcpClient
                    tcpClient.Connect(IPAddress.Loopback, intPort)
                    Return True
                End Using
            Catch ex As SocketException
                Return False
            End Try
        End Function

        ''' <summary>Quotes a value for /bin/sh.</summary>
        Private Shared Function fnQuote(ByVal strValue As String) As String
            Return "'" & strValue.Replace("'", "'\''") & "'"
        End Function

        ''' <summary>Runs a command line with /bin/sh; with blnWait returns its exit code, else the process id.</summary>
        Private Shared Function fnShell(ByVal strCommand As String, ByVal blnWait As Boolean) As Integer
            Dim psi As New ProcessStartInfo("/bin/sh", "-c " & fnQuote(strCommand)) With {.UseShellExecute = False}
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            Dim prc As Process = Process.Start(psi)
            If Not blnWait Then Return prc.Id
            prc.WaitForExit()
            Return prc.ExitCode
        End Function

        Private Shared Sub subStartServing(ByVal entry As WebAppConfigEntry)
            Dim strAppDir As String = fnAppDir(entry)
            Dim strPhysical As String = entry.PhysicalDirectory.Replace("\"c, "/"c).TrimEnd("/"c)
            Dim strSocket As String = fnSocketFile(entry)
            If Not Directory.Exists(strPhysical) Then Throw New DirectoryNotFoundException(strPhysical)
            Directory.CreateDirectory(strAppDir)
            If File.Exists(strSocket) Then File.Delete(strSocket)

            ' The ASP.NET 4 runtime of the folder, on a unix socket of its own.
            entry.intFastCgiPid = fnShell("exec setsid fastcgi-mono-server4 " & fnQuote("/applications=/:" & strPhysical & "/") &
                                          " " & fnQuote("/socket=unix:" & strSocket) &
                                          " >" & fnQuote(Path.Combine(strAppDir, "fastcgi.log")) & " 2>&1 </dev/null", False)

            File.WriteAllText(Path.Combine(strAppDir, "nginx.conf"), fnNginxConf(entry, strAppDir, strPhysical, strSocket))
            Dim intRc As Integer = fnShell("nginx -p " & fnQuote(strAppDir & "/") & " -c " & fnQuote(Path.Combine(strAppDir, "nginx.conf")) &
                                          " 2>" & fnQuote(Path.Combine(strAppDir, "nginx-start.log")), True)
            If intRc <> 0 Then
                Dim strError As String = File.ReadAllText(Path.Combine(strAppDir, "nginx-start.log"))
                subStopServing(entry)
                Throw New InvalidOperationException("nginx did not start: " & strError)
            End If
            entry.intNginxPid = CInt(File.ReadAllText(Path.Combine(strAppDir, "nginx.pid")).Trim())
        End Sub

        Private Shared Function fnNginxConf(ByVal entry As WebAppConfigEntry, ByVal strAppDir As String, ByVal strPhysical As String, ByVal strSocket As String) As String
            Dim sb As New Text.StringBuilder
            ' Workers of a root master run as another user unless told, and could not reach the socket.
            sb.AppendLine("user " & Environment.UserName & ";")
            sb.AppendLine("worker_processes 1;")
            sb.AppendLine("pid """ & strAppDir & "/nginx.pid"";")
            sb.AppendLine("error_log """ & strAppDir & "/error.log"";")
            sb.AppendLine("events { worker_connections 256; }")
            sb.AppendLine("http {")
            sb.AppendLine("  include /etc/nginx/mime.types;")
            sb.AppendLine("  access_log """ & strAppDir & "/access.log"";")
            For Each strTemp As String In {"client_body", "fastcgi", "proxy", "uwsgi", "scgi"}
                sb.AppendLine("  " & strTemp & "_temp_path """ & strAppDir & "/tmp_" & strTemp & """;")
            Next
            sb.AppendLine("  gzip " & If(entry.CompressResponseIfPossible, "on", "off") & ";")
            sb.AppendLine("  server {")
            For Each listenAddress As ListenAddress In entry.ListenAddresses
                Dim strHost As String = listenAddress.GetHost()
                sb.AppendLine("    listen " & If(strHost = "*" OrElse strHost = "+", "", strHost & ":") & listenAddress.GetPort().ToString() & ";")
            Next
            sb.AppendLine("    root """ & strPhysical & """;")
            sb.AppendLine("    autoindex " & If(entry.AllowDirectoryListing, "on", "off") & ";")
            If Not String.IsNullOrEmpty(entry.DefaultDocument) Then
                sb.AppendLine("    location = / { rewrite ^ /" & entry.DefaultDocument & " last; }")
            End If
            sb.AppendLine("    location / {")
            sb.AppendLine("      include /etc/nginx/fastcgi_params;")
            sb.AppendLine("      fastcgi_param SCRIPT_FILENAME $document_root$fastcgi_script_name;")
            sb.AppendLine("      fastcgi_param PATH_INFO """";")
            sb.AppendLine("      fastcgi_pass unix:" & strSocket & ";")
            sb.AppendLine("    }")
            ' The folders ASP.NET keeps to itself are not served, as under any ASP.NET host.
            sb.AppendLine("    location ~* ^/(bin|app_code|app_data|app_globalresources|app_localresources|app_browsers|app_webreferences)(/|$) { return 404; }")
            If entry.BypassAppServerForStaticContent Then
                ' Static files straight from the folder; pages, services and the folder's own files go to ASP.NET.
                sb.AppendLine("    location ~* \.(png|gif|jpe?g|ico|css|js|html?|txt)$ { }")
            End If
            sb.AppendLine("  }")
            sb.AppendLine("}")
            Return sb.ToString()
        End Function

        Private Shared Sub subStopServing(ByVal entry As WebAppConfigEntry)
            Dim strAppDir As String = fnAppDir(entry)
            Dim intPort As Integer = entry.ListenAddresses(0).GetPort()
            If entry.intNginxPid > 0 Then subEndProcess(entry.intNginxPid, "nginx")
            If entry.intFastCgiPid > 0 Then subEndProcess(entry.intFastCgiPid, "mono")
            ' The port is free again once the nginx master has closed its listeners.
            Dim dtmDeadline As DateTime = DateTime.Now.AddSeconds(10)
            Do While fnPortAnswers(intPort) AndAlso DateTime.Now < dtmDeadline
                Threading.Thread.Sleep(100)
            Loop
            If File.Exists(fnSocketFile(entry)) Then File.Delete(fnSocketFile(entry))
            entry.intNginxPid = 0
            entry.intFastCgiPid = 0
        End Sub

        ''' <summary>Ends the process with that id when it is still the program started for it (SIGTERM, so the
        ''' nginx master takes its workers down with it).</summary>
        Private Shared Sub subEndProcess(ByVal intPid As Integer, ByVal strProgram As String)
            Dim strCmdLine As String = "/proc/" & intPid.ToString() & "/cmdline"
            If Not File.Exists(strCmdLine) OrElse Not File.ReadAllText(strCmdLine).Contains(strProgram) Then Exit Sub
            fnShell("kill -TERM " & intPid.ToString(), True)
            Dim dtmDeadline As DateTime = DateTime.Now.AddSeconds(10)
            Do While File.Exists(strCmdLine) AndAlso DateTime.Now < dtmDeadline
                Threading.Thread.Sleep(100)
            Loop
        End Sub

#End Region

#Region "The file of registered applications"

        Private Shared Function fnLoad() As List(Of WebAppConfigEntry)
            Dim lstEntries As New List(Of WebAppConfigEntry)
            If Not File.Exists(strMetabaseFile) Then Return lstEntries
            For Each xApp As XElement In XDocument.Load(strMetabaseFile).Root.Elements("Application")
                Dim entry As New WebAppConfigEntry With {
                    .AppID = New Guid(xApp.@AppID),
                    .ApplicationName = xApp.@ApplicationName,
                    .PhysicalDirectory = xApp.@PhysicalDirectory,
                    .VirtualDirectory = xApp.@VirtualDirectory,
                    .DefaultDocument = xApp.@DefaultDocument,
                    .AuthenicationMode = CType([Enum].Parse(GetType(AuthenticationSchemes), xApp.@AuthenicationMode), AuthenticationSchemes),
                    .CompressResponseIfPossible = CBool(xApp.@CompressResponseIfPossible),
                    .AllowDirectoryListing = CBool(xApp.@AllowDirectoryListing),
                    .BypassAppServerForStaticContent = CBool(xApp.@BypassAppServerForStaticContent),
                    .AppType = CType([Enum].Parse(GetType(ApplicationType), xApp.@AppType), ApplicationType),
                    .Runtime = CType([Enum].Parse(GetType(RuntimeVersion), xApp.@Runtime), RuntimeVersion),
                    .intNginxPid = CInt(xApp.@NginxPid),
                    .intFastCgiPid = CInt(xApp.@FastCgiPid)}
                For Each xListen As XElement In xApp.Elements("Listen")
                    entry.ListenAddresses.Add(xListen.Value)
                Next
                lstEntries.Add(entry)
            Next
            Return lstEntries
        End Function

        Private Shared Sub subSave(ByVal lstEntries As List(Of WebAppConfigEntry))
            Directory.CreateDirectory(strStateDir)
            Dim xRoot As New XElement("Metabase")
            For Each entry As WebAppConfigEntry In lstEntries
                Dim xApp As New XElement("Application",
                    New XAttribute("AppID", entry.AppID.ToString()),
                    New XAttribute("ApplicationName", If(entry.ApplicationName, "")),
                    New XAttribute("PhysicalDirectory", If(entry.PhysicalDirectory, "")),
                    New XAttribute("VirtualDirectory", If(entry.VirtualDirectory, "")),
                    New XAttribute("DefaultDocument", If(entry.DefaultDocument, "")),
                    New XAttribute("AuthenicationMode", entry.AuthenicationMode.ToString()),
                    New XAttribute("CompressResponseIfPossible", entry.CompressResponseIfPossible),
                    New XAttribute("AllowDirectoryListing", entry.AllowDirectoryListing),
                    New XAttribute("BypassAppServerForStaticContent", entry.BypassAppServerForStaticContent),
                    New XAttribute("AppType", entry.AppType.ToString()),
                    New XAttribute("Runtime", entry.Runtime.ToString()),
                    New XAttribute("NginxPid", entry.intNginxPid),
                    New XAttribute("FastCgiPid", entry.intFastCgiPid))
                For Each listenAddress As ListenAddress In entry.ListenAddresses
                    xApp.Add(New XElement("Listen", listenAddress.Url))
                Next
                xRoot.Add(xApp)
            Next
            Dim xDoc As New XDocument(xRoot)
            xDoc.Save(strMetabaseFile)
        End Sub

#End Region

    End Class

End Namespace
