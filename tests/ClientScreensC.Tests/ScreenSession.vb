Imports System.IO
Imports System.Reflection
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The server started from out/ and one operator session (Admin) that the client's own
''' frmKomunikacija.fnSendCommandToServer writes to: its session key and stream are the ones a
''' login would set. The cached tables the screens read are loaded from the server (20/n), as at
''' login. Needs a display (Xvfb).
''' </summary>
Public Class ScreenSession
    Implements IDisposable

    Public ReadOnly Server As New ServerProcess
    Public ReadOnly Session As New ServerClient

    Public Sub New()
        ' The client's folder is its own assembly's (not the runner's), with what its screens read there.
        subAsClientProgram()
        subBesideClient("Ikoni", "Sounds")
        Dim app As New AlveZo.My.MyApplication
        app.CreateLiveEventsTable()
        app.LoadEventsFromResources()
        app.LoadIcons()
        Assert.Equal(10, Session.Login("Admin", "admin")(1))
        Assert.True(Server.WaitForSystemEvent(20001))
        Array.Copy(Session.SessionKey, AESKey, 16)
        GetType(frmKomunikacija).GetField("streamEvents", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(AlveZo.My.MyProject.Forms.frmKomunikacija, Session.Events.GetStream)
        gintLogin = 1
        gstrLanguageNumber = "1"
        If glistTimeZones.Count = 0 Then CreateTimeZonesList()
        gstrIDTypes_ENGLISH = Enumerable.Range(0, 7).Select(Function(i) AlveZo.My.Resources.ResourceManager.GetString("ID_type_" & i, Globalization.CultureInfo.CreateSpecificCulture("en-US"))).ToArray
        Reload()
    End Sub

    ''' <summary>The tables the screens read, fresh from the server, keyed on RedBr.</summary>
    Public Sub Reload()
        gdtAL = T(0) : gdtAreas = T(1) : gdtControlers = T(2) : gdtDepartments = T(3) : gdtDoors = T(4) : gdtFI = T(5) : gdtFO = T(6)
        gdtOperators = T(8) : gdtPortals = T(9) : gdtReaders = T(11) : gdtReports = T(12) : gdtSistem = T(14) : gdtSites = T(15)
        gdtUsers = T(17) : gdtWorkgroups = T(19) : gdtPrinters = T(10) : gdtMaps = T(23) : gdtMapDetails = T(24) : gdtScenarios = T(28) : gdtVideoSystems = T(29) : gdtCameras = T(30)
    End Sub

    Private Function T(ByVal bytIndex As Byte) As DataTable
        Dim dt As DataTable = Session.GetTable(bytIndex)
        If dt.PrimaryKey.Length = 0 AndAlso dt.TableName <> "Sistem" Then dt.PrimaryKey = {dt.Columns("RedBr")}
        Return dt
    End Function

    Public ReadOnly Property NSistem As String
        Get
            Return Path.Combine(Server.Folder, "Database", "NSistem.accdb")
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Session.Dispose()
        Server.Dispose()
    End Sub

    ''' <summary>Presses Yes on the client's question while the timer runs.</summary>
    Friend Shared Function fnAnswerYes() As Timer
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f In Application.OpenForms.OfType(Of frmNotification).ToList
                                     If f.btnYes.Visible Then f.btnYes.PerformClick()
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function
End Class

<CollectionDefinition("Screens")>
Public Class ScreensCollection
    Implements ICollectionFixture(Of ScreenSession)
End Class
