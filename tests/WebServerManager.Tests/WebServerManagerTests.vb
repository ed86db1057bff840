Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Xunit

''' <summary>WebServerManager.exe started from its Main in the test's folder (beside it "Web report", the
''' web report the build installs), its window driven as a user would.</summary>
Public Class WebServerManagerTests

    Private Shared ReadOnly strBin As String = Path.GetDirectoryName(GetType(WebServerManagerTests).Assembly.Location)

    ''' <summary>Runs WebServerManager.exe in its own AppDomain (so it finds its folder as when started by hand)
    ''' while strScenario drives its window; returns what the scenario wrote down.</summary>
    Private Shared Function fnRun(ByVal strScenario As String) As Dictionary(Of String, String)
        ' The test's folder as an install folder: the installed web report and a copy of the blank databases.
        Dim strOut As String = Path.GetFullPath(Path.Combine(strBin, "..", "..", "..", "out"))
        Dim strWebReport As String = Path.Combine(strBin, "Web report")
        If Not Directory.Exists(strWebReport) Then Process.Start("ln", "-s """ & Path.Combine(strOut, "Web report") & """ """ & strWebReport & """").WaitForExit()
        Directory.CreateDirectory(Path.Combine(strBin, "Database"))
        File.Copy(Path.Combine(strOut, "Database", "NSistem.accdb"), Path.Combine(strBin, "Database", "NSistem.accdb"), True)
        ' Nothing left registered by an earlier run: the program starts unregistered.
        UWS.Configuration.Metabase.UnregisterApplication(New Guid("FFDD5D00-02C5-43CB-9B56-AA1B65976F88"))
        ' The domain stays loaded until the run ends: Mono can abort the whole process when a domain is unloaded
        ' while a thread-pool thread of it is still winding down.
        Dim domain As AppDomain = AppDomain.CreateDomain("WebServerManager", Nothing, New AppDomainSetup With {.ApplicationBase = strBin})
        domain.SetData("scenario", strScenario)
        domain.DoCallBack(AddressOf Driver.subStart)
        domain.ExecuteAssembly(Path.Combine(strBin, "WebServerManager.exe"))
        Return CType(domain.GetData("results"), Dictionary(Of String, String))
    End Function

    Friend Shared Function fnFreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim intPort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return intPort
    End Function

    Friend Shared Function fnGet(ByVal strUrl As String) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(strUrl), HttpWebRequest)
        request.Timeout = 180000
        Try
            Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
                Return reader.ReadToEnd()
            End Using
        Catch ex As WebException
            Return "failed: " & ex.Status.ToString()
        End Try
    End Function

    <Fact>
    Public Sub RegisterServesTheWebReportCopyAndUnregisterStopsIt()
        Dim results As Dictionary(Of String, String) = fnRun("register")
        Assert.Equal("False|Register", results("start"))
        Dim intPort As Integer = CInt(results("port"))
        Assert.Equal("True|Unregister|" & intPort.ToString(), results("registered"))
        Assert.Contains("http://" & Dns.GetHostName() & ":" & intPort.ToString() & "/", results("urls"))
        Assert.Contains("loginPassword", results("page"))
        Assert.Equal(results("selectedUrl"), results("clipboard"))
        Assert.Equal("False|Register", results("unregistered"))
        Assert.StartsWith("failed", results("pageAfter"))
    End Sub

    <Fact>
    Public Sub PortInUseOrOutOfRangeIsRefusedWithItsMessage()
        Dim results As Dictionary(Of String, String) = fnRun("refuse")
        Assert.Equal("Invalid port: enter a free port from 1 to 65535.|False", results("70000"))
        Assert.Equal("Invalid port: enter a free port from 1 to 65535.|False", results("inuse"))
    End Sub

End Class

''' <summary>Runs inside the program's AppDomain: waits for its window and works it from another thread.</summary>
Friend Class Driver

    Private Shared frm As frmWebReport
    Private Shared ReadOnly results As New Dictionary(Of String, String)

    Public Shared Sub subStart()
        Dim th As New Threading.Thread(AddressOf subDrive) With {.IsBackground = True}
        th.Start()
    End Sub

    Private Shared Function fnOnForm(Of T)(ByVal fn As Func(Of T)) As T
        Return CType(frm.Invoke(fn), T)
    End Function

    Private Shared Function fnState() As String
        Return fnOnForm(Function() frm.chkRunning.Checked.ToString() & "|" & frm.btnRegister.Text)
    End Function

    Private Shared Sub subDrive()
        Try
            ' the window shows, and what its load puts there (the Register button's picture): the window is visible before that
            Do
                Threading.Thread.Sleep(200)
                frm = Application.OpenForms.OfType(Of frmWebReport).FirstOrDefault()
            Loop Until frm IsNot Nothing AndAlso fnOnForm(Function() frm.Visible AndAlso frm.btnRegister.Image IsNot Nothing)
            results("start") = fnState()
            If CStr(AppDomain.CurrentDomain.GetData("scenario")) = "register" Then subRegister() Else subRefuse()
        Catch ex As Exception
            results("error") = ex.ToString()
        Finally
            AppDomain.CurrentDomain.SetData("results", results)
            If frm IsNot Nothing Then frm.BeginInvoke(New Action(Sub() frm.Close()))
        End Try
    End Sub

    Private Shared Sub subRegister()
        Dim intPort As Integer = WebServerManagerTests.fnFreePort()
        results("port") = intPort.ToString()
        fnOnForm(Function()
                     frm.txtPort.Text = intPort.ToString()
                     frm.btnRegister.PerformClick()
                     Return True
                 End Function)
        results("registered") = fnState() & "|" & fnOnForm(Function() frm.txtPort.Text)
        results("urls") = fnOnForm(Function() String.Join(" ", frm.cboxUrl.Items.Cast(Of Object)))
        results("page") = WebServerManagerTests.fnGet("http://127.0.0.1:" & intPort.ToString() & "/")
        results("selectedUrl") = fnOnForm(Function() frm.cboxUrl.Text)
        results("clipboard") = fnOnForm(Function()
                                            frm.btnCopyUrl.PerformClick()
                                            Return Clipboard.GetText()
                                        End Function)
        fnOnForm(Function()
                     frm.btnRegister.PerformClick()
                     Return True
                 End Function)
        results("unregistered") = fnState()
        results("pageAfter") = WebServerManagerTests.fnGet("http://127.0.0.1:" & intPort.ToString() & "/")
    End Sub

    ''' <summary>Clicks Register with the port given and answers the message box that comes up.</summary>
    Private Shared Function fnRegisterRefused(ByVal strPort As String) As String
        Dim blnClicked As Boolean
        frm.BeginInvoke(New Action(Sub()
                                       frm.txtPort.Text = strPort
                                       frm.btnRegister.PerformClick()
                                       blnClicked = True
                                   End Sub))
        Dim strMessage As String = Nothing
        For intTry As Integer = 1 To 600
            Threading.Thread.Sleep(100)
            Dim msgBox As Form = fnOnForm(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot frm))
            If msgBox IsNot Nothing Then
                strMessage = fnOnForm(Function() CStr(msgBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(msgBox)))
                fnOnForm(Function()
                             msgBox.Close()
                             Return True
                         End Function)
                Exit For
            End If
        Next
        ' the click handler has ended (after its message box)
        For intTry As Integer = 1 To 600
            If blnClicked Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return strMessage & "|" & fnOnForm(Function() frm.chkRunning.Checked.ToString())
    End Function

    Private Shared Sub subRefuse()
        results("70000") = fnRegisterRefused("70000")
        Dim listener As New TcpListener(IPAddress.Any, 0)
        listener.Start()
        Try
            results("inuse") = fnRegisterRefused(CType(listener.LocalEndpoint, IPEndPoint).Port.ToString())
        Finally
            listener.Stop()
        End Try
    End Sub

End Class
