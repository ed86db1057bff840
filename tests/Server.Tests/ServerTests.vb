Imports System.IO
Imports QuaviDex
Imports Xunit

''' <summary>
''' These tests run the server on blank databases and drive it through client sessions. They check
''' the replies on its client channel and the system events it writes to the month file.
''' ServerJobTests share one ServerProcess fixture across all their facts, so every fact talks to
''' the same running server and its growing SystemEvents table. ServerRestartTests starts its own
''' ServerProcess, because its fact ends that server. The "Server" collection turns off parallel
''' runs, so the two classes never run their servers at the same time.
''' </summary>
<CollectionDefinition("Server", DisableParallelization:=True)>
Public Class ServerCollection
End Class

''' <summary>The server on the blank databases: start, client session, configuration change.</summary>
<Collection("Server")>
Public Class ServerJobTests
    Implements IClassFixture(Of ServerProcess)

    ''' <summary>
    ''' Every fact in the class shares this fixture, so no fact here may stop the server.
    ''' </summary>
    Private ReadOnly srv As ServerProcess

    Public Sub New(ByVal server As ServerProcess)
        srv = server
    End Sub

    <Fact>
    Public Sub Start_CreatesMonthFileFromNastani_WritesEvent10001_Listens()
        Assert.True(File.Exists(srv.MonthFile))
        Assert.Contains("10001", srv.Query(srv.MonthFile, "SELECT Event FROM SystemEvents"))
        Assert.False(srv.Proc.HasExited)
    End Sub

    <Fact>
    Public Sub Login_RefusesWrongPassword_AndOtherMajorVersion()
        Using cl As New ServerClient
            Dim arr = cl.Login("Admin", "wrong")
            Assert.Equal({0, 12}, arr.Take(2).Select(Function(b) CInt(b)))
        End Using
        ' the server takes the next connection after its pause; the login waits for its answer
        Using cl As New ServerClient
            ' With the extra argument 2, the server answers 0/13 instead of 0/10, and the reply
            ' carries 1 and 0 in bytes 2 and 3.
            Dim arr = cl.Login("Admin", "admin", 2)
            Assert.Equal({0, 13, 1, 0}, arr.Take(4).Select(Function(b) CInt(b)))
        End Using
    End Sub

    <Fact>
    Public Sub Session_Login_TablesInIndexOrder_Logout()
        Using cl As New ServerClient
            Dim arr = cl.Login("Admin", "admin")
            Assert.Equal({0, 10}, arr.Take(2).Select(Function(b) CInt(b)))
            Assert.True(srv.WaitForSystemEvent(20001))

            Dim dtOperators = cl.GetTable(enumTableNames.Operators)
            Assert.Equal("Operators", dtOperators.TableName)
            Assert.Contains("Admin", dtOperators.Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString))
            Assert.Equal("Sistem", cl.GetTable(enumTableNames.Sistem).TableName)
            Assert.Equal("Department", cl.GetTable(enumTableNames.Department).TableName)

            ' Frame 0/56 ends the session, and the server logs system event 20002 for it.
            cl.Send(New List(Of Byte) From {0, 56})
            Assert.True(srv.WaitForSystemEvent(20002))
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationChange_IsStored_AndBroadcastToOtherClients()
        Using clA As New ServerClient, clB As New ServerClient
            Assert.Equal(10, clA.Login("Admin", "admin")(1))
            Assert.Equal(10, clB.Login("WebServer", "webserver")(1))

            Dim dtDept = clA.GetTable(enumTableNames.Department)
            Dim row = dtDept.NewRow
            row("RedBr") = 0
            row("Name") = "Test department"
            Dim arrRow = fnSerializeAndCompressDATAROW(row)
            ' Object 120, command 1, then the row length as two bytes, low byte first; a 300-byte
            ' row gives 44, 1.
            Dim payload As New List(Of Byte) From {120, 1, CByte(arrRow.Length And &HFF), CByte(arrRow.Length >> 8)}
            payload.AddRange(arrRow)
            clA.Send(payload)

            Dim arrB = clB.ReceiveEvent(120, 1)
            ' The frame clB receives is 120, 1, an Int32 at offset 2, the row length at offsets 6
            ' and 7 (low byte first), then the row from offset 8.
            Dim intLen As Integer = arrB(6) + (CInt(arrB(7)) << 8)
            Dim rowB = fnDeSerializeAndDeCompressDATAROW(arrB.Skip(8).Take(intLen).ToArray, dtDept)
            Assert.Equal("Test department", rowB("Name").ToString)
            ' The sent row had RedBr 0, yet the broadcast carries 1 at offset 2.
            Assert.Equal(1, BitConverter.ToInt32(arrB, 2))
            ' The change must also be stored in NSistem, not only passed on to other clients.
            Assert.Contains("Test department", srv.Query(Path.Combine(srv.Folder, "Database", "NSistem.accdb"), "SELECT Name FROM Department"))
            Assert.True(srv.WaitForSystemEvent(65001))
        End Using
    End Sub

    <Fact>
    Public Sub SecondLoginOfSameOperator_DropsOldSession()
        Using clOld As New ServerClient
            Assert.Equal(10, clOld.Login("WebServer", "webserver")(1))
            Using clNew As New ServerClient
                Assert.Equal(10, clNew.Login("WebServer", "webserver")(1))
                ' The earlier session of the same operator receives 0/144 on its event channel
                ' once the new login succeeds.
                Assert.Equal(144, clOld.ReceiveEvent(0, 144)(1))
            End Using
        End Using
    End Sub

End Class

''' <summary>
''' Restart request (0/57): clients are told (0/15), the server logs and ends (under Mono the
''' process needs about 40 s to end after End is called from FormClosing).
''' </summary>
<Collection("Server")>
Public Class ServerRestartTests

    <Fact>
    Public Sub RestartRequest_TellsClients_AndEndsServer()
        Using srv As New ServerProcess, cl As New ServerClient
            Assert.Equal(10, cl.Login("Admin", "admin")(1))
            cl.Send(New List(Of Byte) From {0, 57})
            cl.ReceiveEvent(0, 15)
            ' The wait is 600000 ms, ten minutes, which leaves ample room for the slow exit under
            ' Mono.
            Assert.True(srv.Proc.WaitForExit(600000))
            Assert.Contains("20004", srv.Query(srv.MonthFile, "SELECT Event FROM SystemEvents"))
            Assert.Contains("10002", srv.Query(srv.MonthFile, "SELECT Event FROM SystemEvents"))
        End Using
    End Sub

End Class
