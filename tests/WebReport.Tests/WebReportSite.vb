Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports UWS.Configuration

''' <summary>An install folder of its own (the web report the build installed, the reports, blank databases with a
''' few users, readers and events), hosted on a free loopback port by the web server stand-in.</summary>
Public Class WebReportSite
    Implements IDisposable

    ''' <summary>
    ''' The same appID registers the site with the web server and later unregisters it in Dispose.
    ''' </summary>
    Private ReadOnly appID As Guid = Guid.NewGuid()
    Public ReadOnly strRoot As String = Path.Combine(Path.GetTempPath(), "WebReport.Tests-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly strBaseUrl As String

    Public ReadOnly Property strDatabase As String
        Get
            Return Path.Combine(strRoot, "Database")
        End Get
    End Property

    Public Sub New()
        ' The build's out folder is taken as three levels above the test assembly's folder.
        Dim strOut As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(WebReportSite).Assembly.Location), "..", "..", "..", "out"))
        Directory.CreateDirectory(strDatabase)
        For Each strLink As String In {"Web report", "Reports"}
            ' The web report and the reports are symbolic links to the build output, not copies.
            ' WaitForExit makes sure each link exists before the site is registered.
            Process.Start("ln", "-s """ & Path.Combine(strOut, strLink) & """ """ & Path.Combine(strRoot, strLink) & """").WaitForExit()
        Next
        For Each strDb As String In {"NSistem", "NEvents", "Nastani"}
            File.Copy(Path.Combine(strOut, "Blank Database", strDb & ".accdb"), Path.Combine(strDatabase, strDb & ".accdb"))
        Next
        ' Monthly event files are copies of the blank Nastani file, named by year and month, and
        ' each gets its own rows below.
        File.Copy(Path.Combine(strDatabase, "Nastani.accdb"), Path.Combine(strDatabase, "2026 12.accdb"))
        File.Copy(Path.Combine(strDatabase, "Nastani.accdb"), Path.Combine(strDatabase, "2027 01.accdb"))
        subExecute("NSistem.accdb",
            "INSERT INTO Department (RedBr, Name) VALUES (1, 'Office')",
            "INSERT INTO Department (RedBr, Name) VALUES (2, 'Factory')",
            "INSERT INTO Users (RedBr, Name, Department, Workgroup, Detail18) VALUES (1, 'Ana Petrova', 1, 1, 'pw1')",
            "INSERT INTO Users (RedBr, Name, Department, Workgroup) VALUES (2, 'Bojan Ristov', 2, 1)",
            "INSERT INTO Readers (RedBr, Name, AreaEnter, AreaExit) VALUES (3, 'Main entrance', 1, 0)",
            "INSERT INTO Readers (RedBr, Name, AreaEnter, AreaExit) VALUES (4, 'Back exit', 0, 1)",
            "INSERT INTO Doors (RedBr, Name) VALUES (1, 'Front door')",
            "INSERT INTO Areas (RedBr, Name) VALUES (1, 'Building')",
            "INSERT INTO Workgroups (RedBr, Name) VALUES (1, 'Day shift')")
        ' Events as the server stores them: time, event, user (0 unknown), reader, T&A event, card ID, door; Ana's day as its T&A calculation stores it.
        subExecute("2026 12.accdb",
            "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, TAEvent, ID, Vrata) VALUES (#12/3/2026 07:55:00#, 30, 1, 3, 1001, 1234, 1)",
            "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, TAEvent, ID, Vrata) VALUES (#12/3/2026 16:05:00#, 30, 1, 4, 1002, 1234, 1)",
            "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, TAEvent, ID, Vrata) VALUES (#12/4/2026 22:30:00#, 30, 2, 3, 1001, 5678, 1)",
            "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, TAEvent, ID, Vrata) VALUES (#12/5/2026 03:10:00#, 31, 0, 3, 0, 999, 1)",
            "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, TAEvent, ID, Vrata) VALUES (#12/10/2026 12:40:00#, 5, 1, 3, 0, 1234, 1)",
            "INSERT INTO MasterDetails (Korisnik, Datum, InTime, OutTime, TotalWork) VALUES (1, #12/3/2026#, #12/3/2026 07:55:00#, #12/3/2026 16:05:00#, 490)",
            "INSERT INTO Raboteno (Korisnik, Den, Kod, D3) VALUES (1, 32, 1, 490)")
        subExecute("2027 01.accdb",
            "INSERT INTO Nastani (Vreme, Nastan, Korisnik, Citac, TAEvent, ID, Vrata) VALUES (#1/4/2027 08:10:00#, 30, 2, 3, 1001, 5678, 1)")

        ' A free loopback port is found with the same bind-to-0 trick as StandIn and released
        ' before the web server binds it.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim intPort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        ' The entry serves the linked web report folder with Default.aspx as its default page on
        ' the chosen port.
        Dim entry As WebAppConfigEntry = Metabase.GetWebAppEntry(appID, False)
        entry.PhysicalDirectory = Path.Combine(strRoot, "Web report")
        entry.DefaultDocument = "Default.aspx"
        entry.BypassAppServerForStaticContent = True
        entry.ListenAddresses.Add("http://127.0.0.1:" & intPort.ToString() & "/")
        Metabase.RegisterApplication(RuntimeVersion.Version4, True, entry)
        ' The constructor waits up to 300000 ms for the application to start, so strBaseUrl is
        ' ready only once the site can serve.
        Metabase.WaitForAppToStart(appID, 300000)
        strBaseUrl = "http://127.0.0.1:" & intPort.ToString() & "/"
    End Sub

    Public Sub subExecute(ByVal strFile As String, ParamArray arrSql() As String)
        ' Every statement runs on one open connection in the order given. A failing statement
        ' throws and the rest are not run.
        Using cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(strDatabase, strFile))
            cn.Open()
            For Each strSql As String In arrSql
                Using cmd As New OleDbCommand(strSql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The site is unregistered before its folder is deleted, so the web server no longer
        ' serves files that are being removed.
        Metabase.UnregisterApplication(appID)
        Directory.Delete(strRoot, True)
    End Sub

End Class

''' <summary>A browser session: cookies kept, postbacks sent with the page's own hidden fields.</summary>
Public Class Browser

    ''' <summary>
    ''' One cookie container for all requests keeps the session and login cookies, so later pages
    ''' see the logged-in operator.
    ''' </summary>
    Private ReadOnly cookies As New CookieContainer
    Private ReadOnly strBaseUrl As String
    ''' <summary>
    ''' Holds the last response body. fnPost takes its hidden fields from it, so a post must follow
    ''' a fetch of the same page.
    ''' </summary>
    Public strPage As String = ""
    Public strUrl As String = ""

    Public Sub New(ByVal site As WebReportSite)
        strBaseUrl = site.strBaseUrl
    End Sub

    Private Function fnSend(ByVal request As HttpWebRequest) As String
        request.CookieContainer = cookies
        request.Timeout = 180000
        Try
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse), reader As New StreamReader(response.GetResponseStream())
                ' AbsolutePath of the final URI after any redirects. This is how a test sees that
                ' a login or post ended on another page.
                strUrl = response.ResponseUri.AbsolutePath
                ' The body is HTML-decoded, so assertions can match plain text.
                strPage = WebUtility.HtmlDecode(reader.ReadToEnd())
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            strUrl = "error"
            strPage = New StreamReader(ex.Response.GetResponseStream()).ReadToEnd()
        End Try
        Return strPage
    End Function

    Public Function fnGet(ByVal strPath As String) As String
        Return fnSend(CType(WebRequest.Create(strBaseUrl & strPath), HttpWebRequest))
    End Function

    ''' <summary>Posts the form of the page last fetched from strPath, with its hidden fields and these.</summary>
    Public Function fnPost(ByVal strPath As String, ParamArray arrFields() As String) As String
        Dim lstFields As New List(Of String)
        ' Matches hidden inputs whose names start with two underscores, in exactly this attribute
        ' order. Each value is re-escaped, and a caller field with the same name replaces it.
        For Each m As Match In Regex.Matches(strPage, "<input type=""hidden"" name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            If Not arrFields.Any(Function(f) f.StartsWith(m.Groups(1).Value & "=")) Then lstFields.Add(m.Groups(1).Value & "=" & Uri.EscapeDataString(m.Groups(2).Value))
        Next
        For Each strField As String In arrFields
            ' Splits at the first "=", so a value may itself contain "=".
            ' "loginPassword$UserName=Admin" gives the name loginPassword%24UserName and the value
            ' Admin.
            Dim intEq As Integer = strField.IndexOf("="c)
            lstFields.Add(Uri.EscapeDataString(strField.Substring(0, intEq)) & "=" & Uri.EscapeDataString(strField.Substring(intEq + 1)))
        Next
        Dim request As HttpWebRequest = CType(WebRequest.Create(strBaseUrl & strPath), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"
        ' The fields are joined with "&" and sent as the UTF-8 form body.
        Dim arrBody() As Byte = Text.Encoding.UTF8.GetBytes(String.Join("&", lstFields))
        Using stream As Stream = request.GetRequestStream()
            stream.Write(arrBody, 0, arrBody.Length)
        End Using
        Return fnSend(request)
    End Function

    Public Function fnLogin(ByVal strName As String, ByVal strPassword As String) As String
        ' The root page is fetched first so strPage holds the login form's hidden fields for the
        ' post.
        fnGet("")
        Return fnPost("Default.aspx", "loginPassword$UserName=" & strName, "loginPassword$Password=" & strPassword, "loginPassword$LoginButton=Log In")
    End Function

End Class
