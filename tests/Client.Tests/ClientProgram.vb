Imports System.IO
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' The client of this process as AlveZo.exe runs it: My.Application.Info is the client assembly's
''' (its version, which the server checks at login, and its folder, where it keeps srv.txt,
''' Servers\, Toolbars\, EventsFilters\ and inifile.xml), not the test runner's.
''' </summary>
Friend Module ClientProgram

    Friend Sub subAsClientProgram()
        Dim objApp As Object = AlveZo.My.MyProject.Application
        Dim t As Type = objApp.GetType
        Do While t IsNot Nothing
            For Each f In t.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
                If f.FieldType Is GetType(AssemblyInfo) Then f.SetValue(objApp, New AssemblyInfo(GetType(AlveZo.frmMain).Assembly))
            Next
            t = t.BaseType
        Loop
    End Sub

    ''' <summary>
    ''' What the client reads beside itself (Ikoni\, Sounds\, ...) copied from out/ into its own
    ''' folder, as installed: no test depends on what an earlier run left there.
    ''' </summary>
    Friend Sub subBesideClient(ParamArray arrFolders() As String)
        Dim strClient As String = Path.GetDirectoryName(GetType(AlveZo.frmMain).Assembly.Location)
        Dim strOut As String = strClient
        Do Until File.Exists(Path.Combine(strOut, "out", "MELNEZO Server.exe"))
            strOut = Path.GetDirectoryName(strOut)
        Loop
        For Each strFolder In arrFolders
            Dim strFrom As String = Path.Combine(strOut, "out", strFolder)
            For Each strDir In Directory.GetDirectories(strFrom, "*", SearchOption.AllDirectories).Append(strFrom)
                Directory.CreateDirectory(strDir.Replace(strFrom, Path.Combine(strClient, strFolder)))
            Next
            For Each strFile In Directory.GetFiles(strFrom, "*", SearchOption.AllDirectories)
                File.Copy(strFile, strFile.Replace(strFrom, Path.Combine(strClient, strFolder)), True)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The server of tests/Server.Tests (ServerProcess). It runs as a single instance on this
    ''' machine: while another run's server is up it hands over and ends, so it is started again
    ''' until it stays.
    ''' </summary>
    Friend Function fnStartServer() As ServerProcess
        Dim dateEnd As Date = Now.AddSeconds(300)
        Do
            Try
                Return New ServerProcess
            Catch ex As Exception When Now < dateEnd
                Threading.Thread.Sleep(3000)
            End Try
        Loop
    End Function

    ''' <summary>Pumps the client's messages until the condition holds or the time is up.</summary>
    Friend Function fnWait(ByVal fnDone As Func(Of Boolean), ByVal intSeconds As Integer) As Boolean
        Dim dateEnd As Date = Now.AddSeconds(intSeconds)
        Do Until fnDone()
            If Now > dateEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

End Module
