Imports System.Collections.Specialized
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports NetTopologySuite.Geometries
Imports WRDB.Webmap
Imports Xunit

Public Class WebMapTests

    <Fact>
    Public Sub GetTiles_NumbersTheTilesCoveringALatLongEnvelope()
        Dim tiles = clsWebMap.GetTiles(New Envelope(-84.5, -84.3, 33.6, 33.8), 10)
        Assert.Equal({"271/409", "272/409", "271/410", "272/410"}, tiles.Select(Function(t) $"{t.X}/{t.Y}"))
        Assert.All(tiles, Sub(t) Assert.Equal(10, t.ZoomLevel))
        Assert.Equal(-84.375, tiles(0).Envelope.MaxX, 9)

        ' Beyond the Web Mercator latitude limit and the date line, numbering stays on the grid.
        Dim world = clsWebMap.GetTiles(New Envelope(-180, 180, -90, 90), 1)
        Assert.Equal({"0/0", "1/0", "0/1", "1/1"}, world.Select(Function(t) $"{t.X}/{t.Y}"))
    End Sub

    <Fact>
    Public Sub Refresh_FetchesAndAssemblesTilesFromTheTileServer()
        Dim port = FreePort()
        Dim exe = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "bin", "TileServer.exe"))
        Dim psi As New ProcessStartInfo(If(Type.GetType("Mono.Runtime") IsNot Nothing, "mono", exe)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        psi.Arguments = If(psi.FileName = "mono", $"""{exe}"" {port}", port.ToString)
        Using server = Process.Start(psi)
            Try
                Assert.StartsWith("Listening", server.StandardOutput.ReadLine())
                ' The provider list comes from the List setting: point one entry at the stand-in.
                Dim settings = CType(GetType(clsWebMap).Assembly.GetType("WRDB.Webmap.My.MySettings").GetProperty("Default").GetValue(Nothing), ApplicationSettingsBase)
                settings("List") = New StringCollection From {"ESRI Hydro Test,http://127.0.0.1:1/{zoom}/{x}/{y},11", $"Local Tiles,http://127.0.0.1:{port}/{{zoom}}/{{x}}/{{y}}.png,18"}
                Dim providers = New clsWebMap(Nothing).GetDefaultServiceProviders()
                Assert.Equal({"None", "Local Tiles", "Bing Hybrid", "Google Satellite", "Google Map"}, providers)

                ' The view is tiles 1..2 by 1..2 at zoom 2 (the Web Mercator square is 4 tiles across).
                Dim half = Math.PI * 6378137.0
                Using map As New Map With {.Width = 512, .Height = 512}
                    ' Mono posts WinForms continuations to the thread that first made a control, which an
                    ' earlier test's thread may have been: here they run on the pool and Pump waits for them.
                    Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
                    Dim web As New clsWebMap(map)
                    Dim progress As New List(Of String)
                    AddHandler web.Progress, Sub(text) progress.Add(text)
                    web.ServiceProviderName = "Local Tiles"
                    Assert.False(map.Projection.IsLatLon)
                    map.ViewExtents = New Extent(-half / 2, -half / 2, half / 2, half / 2)
                    Pump(web.Refresh())
                    Dim layer = map.Layers.OfType(Of MapImageLayer).Single()
                    Assert.Equal("Online Basemap", layer.LegendText)
                    Dim bmp = CType(layer.DataSet.Image, Bitmap)
                    Assert.Equal(New Size(512, 512), bmp.Size)
                    Assert.Equal(TilePixel(port, "2/1/1"), bmp.GetPixel(10, 10))
                    Assert.Equal(TilePixel(port, "2/2/2"), bmp.GetPixel(266, 266))
                    Assert.Contains("", progress)

                    web.Opacity = 50
                    Pump(web.Refresh())
                    Assert.InRange(CType(layer.DataSet.Image, Bitmap).GetPixel(10, 10).A, 126, 129)

                    web.ServiceProviderName = "None"
                    Pump(web.Refresh())
                    Assert.Empty(map.Layers)
                End Using
            Finally
                server.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>Waits for a task as the UI thread does, handling the messages its awaits post back.</summary>
    Private Shared Sub Pump(t As Task)
        Do Until t.IsCompleted
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        t.GetAwaiter().GetResult()
    End Sub

    Friend Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Shared Function TilePixel(port As Integer, zxy As String) As Color
        Using wc As New WebClient, ms As New MemoryStream(wc.DownloadData($"http://127.0.0.1:{port}/{zxy}.png")), bmp As New Bitmap(ms)
            Return bmp.GetPixel(10, 10)
        End Using
    End Function

End Class
