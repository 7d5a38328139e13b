Imports System.Drawing.Imaging
Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Projections
Imports NetTopologySuite.Geometries

''' <summary>
''' Web basemap of a map: fetches the tiles of the selected service provider that cover the map's
''' view and shows them, assembled, in an "Online Basemap" layer at the bottom of the map's layers.
''' </summary>
Public Class clsWebMap

    ''' <summary>Status text while tiles load; empty when done.</summary>
    Public Event Progress(Text As String)

    Private Const EarthRadius As Double = 6378137.0
    Private Const MaxLatitude As Double = 85.05112878
    Private Const MaxZoom As Integer = 18
    Private Const TileSize As Integer = 256

    Private ReadOnly Map As Map
    Private Layer As MapImageLayer
    Private Provider As ServiceProvider
    Private _ServiceProviderName As String = "None"
    Private RefreshCount As Integer

    Private _Opacity As Short = 100

    ''' <summary>Opacity of the basemap, 1 to 100 (100 is fully opaque); a change redraws it.</summary>
    Public Property Opacity As Short
        Get
            Return _Opacity
        End Get
        Set(value As Short)
            _Opacity = value
            Dim t = Refresh()
        End Set
    End Property

    ''' <param name="map">Map control to draw under, or Nothing to use only the provider list.</param>
    Public Sub New(map As Map)
        Me.Map = map
        If map Is Nothing Then Exit Sub
        AddHandler map.ViewExtentsChanged, AddressOf Map_ViewChanged
        AddHandler map.Resize, AddressOf Map_ViewChanged
    End Sub

    ''' <summary>Names of the basemaps offered, "None" first.</summary>
    Public Function GetDefaultServiceProviders() As List(Of String)
        Dim names As New List(Of String) From {"None"}
        names.AddRange(ServiceProvider.GetDefaultServiceProviders().Select(Function(p) p.Name))
        Return names
    End Function

    ''' <summary>
    ''' Selects the basemap by name and loads it; "None" (or an unknown name) removes it. A basemap
    ''' puts the map in Web Mercator, the projection of the tiles.
    ''' </summary>
    Public Property ServiceProviderName As String
        Get
            Return _ServiceProviderName
        End Get
        Set(value As String)
            _ServiceProviderName = value
            Provider = ServiceProvider.GetDefaultServiceProviders().FirstOrDefault(Function(p) p.Name = value)
            Dim webMercator = KnownCoordinateSystems.Projected.World.WebMercator
            If Map IsNot Nothing AndAlso Provider?.Url IsNot Nothing AndAlso Not webMercator.Equals(Map.Projection) Then Map.Projection = webMercator
            Dim t = Refresh()
        End Set
    End Property

    Private Sub Map_ViewChanged(sender As Object, e As EventArgs)
        Dim t = Refresh()
    End Sub

    ''' <summary>Fetches the tiles covering the map's current view and shows them under the layers.</summary>
    Public Async Function Refresh() As Task
        If Map Is Nothing Then Return
        Dim thisRefresh = Threading.Interlocked.Increment(RefreshCount)
        Dim url = Provider?.Url
        Dim ext = Map.ViewExtents
        If String.IsNullOrEmpty(url) OrElse Map.Width <= 0 OrElse Map.Height <= 0 OrElse ext.IsEmpty Then
            ShowBasemap(Nothing, Nothing)
            Return
        End If

        Dim view As New Envelope(ext.MinX, ext.MaxX, ext.MinY, ext.MaxY)
        Dim isLatLon = Map.Projection.IsLatLon
        Dim envLatLon = If(isLatLon, view, New Envelope(MercatorToLatLon(view.MinX, view.MinY), MercatorToLatLon(view.MaxX, view.MaxY)))
        Dim tiles = GetTiles(envLatLon, GetZoomLevel(envLatLon, Map.Width))

        RaiseEvent Progress($"Loading {tiles.Count} basemap tiles from {Provider.Name}...")
        ' One after another on one worker: the requests block, and many at once starve the thread pool.
        Await Task.Run(Sub() tiles.ForEach(Sub(t) t.Bitmap = GetTileBitmap(url, t)))

        Try
            ' A later refresh (pan, zoom, other provider) supersedes this one.
            If thisRefresh = RefreshCount Then ShowBasemap(DrawTiles(tiles, view, Map.Width, Map.Height, isLatLon), ext)
        Finally
            For Each t In tiles
                t.Bitmap?.Dispose()
            Next
        End Try
        RaiseEvent Progress("")
    End Function

    ''' <summary>Tiles (x, y at the zoom level, with their lat/long envelope) that cover a lat/long envelope.</summary>
    Public Shared Function GetTiles(envelope As Envelope, zoomLevel As Integer) As List(Of Tile)
        Dim topLeft = GetTileXY(envelope.MinX, envelope.MaxY, zoomLevel)
        Dim bottomRight = GetTileXY(envelope.MaxX, envelope.MinY, zoomLevel)
        Dim tiles As New List(Of Tile)
        For y = topLeft.Y To bottomRight.Y
            For x = topLeft.X To bottomRight.X
                Dim nw = GetTileLatLon(x, y, zoomLevel), se = GetTileLatLon(x + 1, y + 1, zoomLevel)
                tiles.Add(New Tile(x, y, zoomLevel, New Envelope(nw, se), Nothing))
            Next
        Next
        Return tiles
    End Function

    ''' <summary>Tile column and row holding a longitude/latitude (Web Mercator tiling, row 0 at the north).</summary>
    Private Shared Function GetTileXY(lon As Double, lat As Double, zoomLevel As Integer) As Point
        Dim n = 1 << zoomLevel
        Dim latRad = Math.Max(-MaxLatitude, Math.Min(MaxLatitude, lat)) * Math.PI / 180
        Dim x = CInt(Math.Floor((lon + 180) / 360 * n))
        Dim y = CInt(Math.Floor((1 - Math.Log(Math.Tan(latRad) + 1 / Math.Cos(latRad)) / Math.PI) / 2 * n))
        Return New Point(Math.Max(0, Math.Min(n - 1, x)), Math.Max(0, Math.Min(n - 1, y)))
    End Function

    ''' <summary>Longitude/latitude of a tile's north-west corner.</summary>
    Private Shared Function GetTileLatLon(x As Integer, y As Integer, zoomLevel As Integer) As Coordinate
        Dim n = 1 << zoomLevel
        Return New Coordinate(x / n * 360 - 180, Math.Atan(Math.Sinh(Math.PI * (1 - 2 * y / n))) * 180 / Math.PI)
    End Function

    ''' <summary>Zoom level whose tiles show about one tile pixel per screen pixel across the view.</summary>
    Private Shared Function GetZoomLevel(envelope As Envelope, widthPixels As Integer) As Integer
        Dim zoom = Math.Log(360 * widthPixels / (TileSize * Math.Max(envelope.Width, 0.000001)), 2)
        Return Math.Max(0, Math.Min(MaxZoom, CInt(Math.Round(zoom))))
    End Function

    Private Shared Function MercatorToLatLon(x As Double, y As Double) As Coordinate
        Return New Coordinate(x / EarthRadius * 180 / Math.PI, Math.Atan(Math.Sinh(y / EarthRadius)) * 180 / Math.PI)
    End Function

    Private Shared Function LatLonToMercator(c As Coordinate) As Coordinate
        Dim lat = Math.Max(-MaxLatitude, Math.Min(MaxLatitude, c.Y)) * Math.PI / 180
        Return New Coordinate(c.X * Math.PI / 180 * EarthRadius, Math.Log(Math.Tan(Math.PI / 4 + lat / 2)) * EarthRadius)
    End Function

    ''' <summary>Gets one tile image through the provider's URL template ({zoom}/{x}/{y}, or a Bing {key}); Nothing when it fails.</summary>
    Private Shared Function GetTileBitmap(url As String, tile As Tile) As Bitmap
        Dim key As New Text.StringBuilder
        For z = tile.ZoomLevel To 1 Step -1
            Dim mask = 1 << (z - 1)
            key.Append(If((tile.X And mask) <> 0, 1, 0) + If((tile.Y And mask) <> 0, 2, 0))
        Next
        Dim request As New HttpGetRequest(url.Replace("{zoom}", tile.ZoomLevel).Replace("{x}", tile.X).Replace("{y}", tile.Y).Replace("{key}", key.ToString)) With {.paramTable = New Hashtable}
        Try
            Using response = request.IssueRequest()
                If response Is Nothing Then Return Nothing
                Using stream = response.GetResponseStream(), ms As New MemoryStream
                    stream.CopyTo(ms)
                    ms.Position = 0
                    Using img = Image.FromStream(ms)
                        Return New Bitmap(img)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>Draws the tiles into an image of the view, each at its place in the map's coordinates.</summary>
    Private Function DrawTiles(tiles As List(Of Tile), view As Envelope, width As Integer, height As Integer, isLatLon As Boolean) As Bitmap
        Dim bmp As New Bitmap(width, height, PixelFormat.Format32bppArgb)
        Using g = Graphics.FromImage(bmp), attr As New ImageAttributes
            attr.SetColorMatrix(New ColorMatrix With {.Matrix33 = Math.Max(1, Math.Min(100, CInt(Opacity))) / 100.0F})
            For Each t In tiles.Where(Function(x) x.Bitmap IsNot Nothing)
                Dim nw = New Coordinate(t.Envelope.MinX, t.Envelope.MaxY), se = New Coordinate(t.Envelope.MaxX, t.Envelope.MinY)
                If Not isLatLon Then nw = LatLonToMercator(nw) : se = LatLonToMercator(se)
                Dim left = CSng((nw.X - view.MinX) / view.Width * width), top = CSng((view.MaxY - nw.Y) / view.Height * height)
                Dim right = CSng((se.X - view.MinX) / view.Width * width), bottom = CSng((view.MaxY - se.Y) / view.Height * height)
                g.DrawImage(t.Bitmap, New Rectangle(Math.Round(left), Math.Round(top), Math.Round(right) - Math.Round(left), Math.Round(bottom) - Math.Round(top)),
                            0, 0, t.Bitmap.Width, t.Bitmap.Height, GraphicsUnit.Pixel, attr)
            Next
        End Using
        Return bmp
    End Function

    ''' <summary>Shows the picture over the extent in the basemap layer (added at the bottom); Nothing removes the layer.</summary>
    Private Sub ShowBasemap(picture As Bitmap, extent As DotSpatial.Data.Extent)
        Dim old = Layer?.DataSet?.Image
        If picture Is Nothing Then
            If Layer IsNot Nothing Then Map.Layers.Remove(Layer)
            Layer = Nothing
        Else
            If Layer Is Nothing OrElse Not Map.Layers.Contains(Layer) Then
                Layer = New MapImageLayer(Nothing) With {.LegendText = "Online Basemap"}
                Map.Layers.Insert(0, Layer)
            End If
            Layer.DataSet = New DotSpatial.Data.InRamImageData(picture, extent)
        End If
        old?.Dispose()
        Map.Invalidate()
    End Sub

End Class
