Imports System.IO
Imports Xunit
Imports QuaviDex

''' <summary>A reader set to a biometric type with no device behind it (its own server: the reader stays biometric).</summary>
Public Class BiometricReaderTests
    Implements IClassFixture(Of HardwareServer)

    Private ReadOnly srv As HardwareServer

    Public Sub New(ByVal fixture As HardwareServer)
        srv = fixture
    End Sub

    ''' <summary>
    ''' Reader 1 set to "Biometric reader 3" (4/2, serial 000000000, as the reader screen saves it) gets every
    ''' user as a pending update; with no reader answering, the update fails and is tried again after the 30 s wait.
    ''' </summary>
    <Fact>
    Public Sub Job_BiometricReaderUpdate_FailsAndWaitsForItsRetry()
        Dim row As DataRow = srv.Client.GetTable(enumTableNames.Readers).NewRow
        row("RedBr") = 1 : row("Type") = 3 : row("Serial") = "000000000"
        srv.SendRow(4, 2, row)
        Dim strLog As String = Path.Combine(srv.Folder, "MELNEZO Server.log")
        Dim fnFailures = Function() If(File.Exists(strLog), File.ReadAllLines(strLog), {}).Where(Function(l) l.Contains("subExecutePendingUpdate")).ToList
        Dim dateKraj = Now.AddSeconds(90)
        While fnFailures().Count < 2 AndAlso Now < dateKraj
            Threading.Thread.Sleep(500)
        End While
        Dim listF = fnFailures()
        Assert.Equal(2, listF.Count)
        Assert.All(listF, Sub(l) Assert.EndsWith("subExecutePendingUpdate, Front reader: no response", l))
        Dim fnTime = Function(l As String) Date.ParseExact(l.Substring(0, 19), "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Assert.InRange((fnTime(listF(1)) - fnTime(listF(0))).TotalSeconds, 30, 40)
    End Sub

End Class
