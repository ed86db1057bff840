Imports Xunit
Imports QuaviDex

''' <summary>A site added while the server runs (its own server: controller 1 moves onto the new site).</summary>
Public Class NewSiteFireTests
    Implements IClassFixture(Of HardwareServer)

    Private ReadOnly srv As HardwareServer

    Public Sub New(ByVal fixture As HardwareServer)
        srv = fixture
    End Sub

    ''' <summary>
    ''' A GlobalFire site added as the client adds it (50/1), controller 1 put on it (2/2, Site only): its fire
    ''' input (205, urgent fire warning start) turns the site's fire on by input (255) and the clients get it (50/90).
    ''' </summary>
    <Fact>
    Public Sub Job_FireInputOnAddedSite_SiteFireStateReachesClients()
        Dim dt = srv.Client.GetTable(enumTableNames.Sites)
        Dim row = dt.NewRow
        row("Name") = "Site 2" : row("GlobalFire") = True : row("MusterReaders") = "" : row("RedBr") = 0   ' as the site screen sends it
        srv.SendRow(50, 1, row)
        ' 50, 1, operator, two length bytes, the saved row
        Dim arr = srv.WaitForMessage(Function(a) a(0) = 50 AndAlso a(1) = 1)
        Dim intSite = CInt(fnDeSerializeAndDeCompressDATAROW(arr.Skip(8).ToArray, dt)("RedBr"))
        Dim rowC = srv.Client.GetTable(enumTableNames.Controllers).NewRow
        rowC("RedBr") = 1 : rowC("Site") = intSite
        srv.SendRow(2, 2, rowC)
        Assert.NotNull(srv.WaitForMessage(Function(a) a(0) = 2 AndAlso a(1) = 2))
        srv.AddEvents("100101001, 0, 205, 1, 0")
        ' 50, 90, the site count, then each site's RedBr and its fire state
        Assert.NotNull(srv.WaitForMessage(Function(a) a(0) = 50 AndAlso a(1) = 90 AndAlso Enumerable.Range(0, BitConverter.ToInt32(a, 2)).Any(
            Function(i) BitConverter.ToInt32(a, 6 + i * 5) = intSite AndAlso a(10 + i * 5) = Site_FireState.FireONByInput), 60))
    End Sub

End Class
