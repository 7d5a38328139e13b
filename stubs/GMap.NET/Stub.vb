' Stand-in for the outside library GMap.NET (not served here): only the types and members that the project's files call; the map draws a plain background with its polygons and markers.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace GMap.NET

    Public Structure PointLatLng
        Public Property Lat As Double
        Public Property Lng As Double
        Public Sub New(lat As Double, lng As Double)
            Me.Lat = lat
            Me.Lng = lng
        End Sub
    End Structure

    ''' <summary>Rectangle given by its top-left (north-west) corner, width in longitude and height in latitude.</summary>
    Public Structure RectLatLng
        Public Property Lat As Double
        Public Property Lng As Double
        Public Property WidthLng As Double
        Public Property HeightLat As Double
        Public Sub New(lat As Double, lng As Double, widthLng As Double, heightLat As Double)
            Me.Lat = lat
            Me.Lng = lng
            Me.WidthLng = widthLng
            Me.HeightLat = heightLat
        End Sub
    End Structure

    Public Enum MouseWheelZoomType
        MousePositionAndCenter
        MousePositionWithoutCenter
        ViewCenter
    End Enum

End Namespace

Namespace GMap.NET.ObjectModel
    ''' <summary>
    ''' Adds nothing to ObservableCollection here, so CollectionChanged runs on whatever thread made
    ''' the change, unlike the GMap.NET class, which passes its notifications on to the UI thread.
    ''' </summary>
    Public Class ObservableCollectionThreadSafe(Of T)
        Inherits ObservableCollection(Of T)
    End Class
End Namespace

Namespace GMap.NET.MapProviders

    Public Class GMapProvider
        Public ReadOnly Property Name As String
        Friend Sub New(name As String)
            Me.Name = name
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class GMapProviders
        Public Shared ReadOnly EmptyProvider As New GMapProvider("None")
        Public Shared ReadOnly OpenStreetMap As New GMapProvider("OpenStreetMap")
        Public Shared ReadOnly GoogleMap As New GMapProvider("GoogleMap")
        Public Shared ReadOnly GoogleSatelliteMap As New GMapProvider("GoogleSatelliteMap")
        Public Shared ReadOnly GoogleTerrainMap As New GMapProvider("GoogleTerrainMap")
        Public Shared ReadOnly BingMap As New GMapProvider("BingMap")
        Public Shared ReadOnly BingSatelliteMap As New GMapProvider("BingSatelliteMap")
        Public Shared ReadOnly List As New List(Of GMapProvider) From {EmptyProvider, OpenStreetMap, GoogleMap, GoogleSatelliteMap, GoogleTerrainMap, BingMap, BingSatelliteMap}
    End Class

End Namespace

Namespace GMap.NET.WindowsForms

    Public Enum HelperLineOptions
        DontShow
        ShowAlways
        ShowOnModifierKey
    End Enum

    Public Enum ScaleModes
        [Integer]
        ScaleUp
        ScaleDown
        Dynamic
    End Enum

    Public Enum MarkerTooltipMode
        OnMouseOver
        Never
        Always
    End Enum

    Public Delegate Sub MapZoomChanged()

    Public Class GMapOverlay
        Public ReadOnly Property Id As String
        Public ReadOnly Property Markers As New ObjectModel.ObservableCollectionThreadSafe(Of GMapMarker)
        Public ReadOnly Property Polygons As New ObjectModel.ObservableCollectionThreadSafe(Of GMapPolygon)
        Friend Property Control As GMapControl

        Public Sub New(id As String)
            Me.Id = id
            AddHandler Markers.CollectionChanged, Sub() If Control IsNot Nothing Then Control.Invalidate()
            AddHandler Polygons.CollectionChanged, Sub() If Control IsNot Nothing Then Control.Invalidate()
        End Sub
    End Class

    Public Class GMapPolygon
        Public ReadOnly Property Name As String
        Public ReadOnly Property Points As List(Of PointLatLng)
        Public Property Fill As Brush
        Public Property Stroke As Pen = New Pen(Color.MidnightBlue, 2)
        Public Sub New(points As List(Of PointLatLng), name As String)
            Me.Points = points
            Me.Name = name
        End Sub
    End Class

    Public MustInherit Class GMapMarker
        Public Property Position As PointLatLng
        Public Property Size As Size
        Public Property Offset As Point
        Public Property ToolTipText As String
        Public Property ToolTipMode As MarkerTooltipMode = MarkerTooltipMode.OnMouseOver
        Public Property IsVisible As Boolean = True
        ''' <summary>Top-left corner of the marker on the control (set by the control when it lays out).</summary>
        Public Property LocalPosition As Point
        Public Property IsMouseOver As Boolean

        Protected Sub New(pos As PointLatLng)
            Position = pos
        End Sub

        Public ReadOnly Property LocalArea As Rectangle
            Get
                Return New Rectangle(LocalPosition, Size)
            End Get
        End Property

        Public Overridable Sub OnRender(g As Graphics)
        End Sub
    End Class

    ''' <summary>Map control drawn on a plain background in Web Mercator: the view is centred on Position at Zoom.</summary>
    Public Class GMapControl
        Inherits UserControl

        Public Event OnMapZoomChanged As MapZoomChanged

        Public ReadOnly Property Overlays As New ObjectModel.ObservableCollectionThreadSafe(Of GMapOverlay)
        ''' <summary>
        ''' The provider is stored but never drawn from: OnPaint paints the back colour and a
        ''' graticule, whereas the real control downloads and draws map tiles from this provider.
        ''' </summary>
        Public Property MapProvider As MapProviders.GMapProvider = MapProviders.GMapProviders.EmptyProvider
        ''' <summary>
        ''' Bearing, CanDragMap, EmptyTileColor, GrayScaleMode, HelperLineOption,
        ''' LevelsKeepInMemory, NegativeMode, RetryLoadTile, RoutesEnabled, ScaleMode,
        ''' SelectedAreaFillColor, ShowTileGridLines and MouseWheelZoomType are only stored and
        ''' never read in this stub, so the map here cannot be dragged or rotated, while the real
        ''' control applies these settings.
        ''' </summary>
        Public Property Bearing As Single
        Public Property CanDragMap As Boolean = True
        Public Property EmptyTileColor As Color = Color.Navy
        Public Property GrayScaleMode As Boolean
        Public Property HelperLineOption As HelperLineOptions
        Public Property LevelsKeepInMemory As Integer
        Public Property MarkersEnabled As Boolean = True
        Public Property PolygonsEnabled As Boolean = True
        Public Property RoutesEnabled As Boolean = True
        Public Property MaxZoom As Integer = 17
        Public Property MinZoom As Integer = 2
        Public Property MouseWheelZoomEnabled As Boolean = True
        Public Property MouseWheelZoomType As MouseWheelZoomType
        Public Property NegativeMode As Boolean
        Public Property RetryLoadTile As Integer
        Public Property ScaleMode As ScaleModes
        Public Property SelectedAreaFillColor As Color
        Public Property ShowTileGridLines As Boolean

        Private _Position As PointLatLng
        Private _Zoom As Double

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.FromArgb(232, 238, 228)
            AddHandler Overlays.CollectionChanged,
                Sub(s, e)
                    For Each o In Overlays
                        o.Control = Me
                    Next
                    Invalidate()
                End Sub
        End Sub

        Public Property Position As PointLatLng
            Get
                Return _Position
            End Get
            Set(value As PointLatLng)
                _Position = New PointLatLng(Math.Max(-85, Math.Min(85, value.Lat)), value.Lng)
                Invalidate()
            End Set
        End Property

        Public Property Zoom As Double
            Get
                Return _Zoom
            End Get
            Set(value As Double)
                Dim z As Double = Math.Max(MinZoom, Math.Min(MaxZoom, value))
                If z <> _Zoom Then
                    _Zoom = z
                    Invalidate()
                    RaiseEvent OnMapZoomChanged()
                End If
            End Set
        End Property

        Private ReadOnly Property WorldSize As Double
            Get
                Return 256.0 * Math.Pow(2, _Zoom)
            End Get
        End Property

        Private Function ToWorld(p As PointLatLng) As PointF
            Dim s As Double = Math.Sin(Math.Max(-85.05, Math.Min(85.05, p.Lat)) * Math.PI / 180)
            Dim x As Double = (p.Lng + 180) / 360 * WorldSize
            Dim y As Double = (0.5 - Math.Log((1 + s) / (1 - s)) / (4 * Math.PI)) * WorldSize
            Return New PointF(CSng(x), CSng(y))
        End Function

        Private Function FromWorld(x As Double, y As Double) As PointLatLng
            Dim lng As Double = x / WorldSize * 360 - 180
            Dim n As Double = Math.PI - 2 * Math.PI * y / WorldSize
            Dim lat As Double = 180 / Math.PI * Math.Atan(Math.Sinh(n))
            Return New PointLatLng(lat, lng)
        End Function

        Public Function FromLocalToLatLng(x As Integer, y As Integer) As PointLatLng
            Dim c = ToWorld(_Position)
            Return FromWorld(c.X + x - Width / 2.0, c.Y + y - Height / 2.0)
        End Function

        Public Function FromLatLngToLocal(p As PointLatLng) As Point
            Dim c = ToWorld(_Position)
            Dim w = ToWorld(p)
            Return New Point(CInt(Math.Round(w.X - c.X + Width / 2.0)), CInt(Math.Round(w.Y - c.Y + Height / 2.0)))
        End Function

        Public ReadOnly Property ViewArea As RectLatLng
            Get
                Dim tl = FromLocalToLatLng(0, 0)
                Dim br = FromLocalToLatLng(Width, Height)
                Return New RectLatLng(tl.Lat, tl.Lng, br.Lng - tl.Lng, tl.Lat - br.Lat)
            End Get
        End Property

        ''' <summary>Centres the rectangle and takes the largest whole zoom at which it fits.</summary>
        Public Function SetZoomToFitRect(rect As RectLatLng) As Boolean
            If rect.WidthLng <= 0 AndAlso rect.HeightLat <= 0 Then Return False
            Position = New PointLatLng(rect.Lat - rect.HeightLat / 2, rect.Lng + rect.WidthLng / 2)
            Dim z As Integer = MaxZoom
            Do While z > MinZoom
                Zoom = z
                Dim a = ToWorld(New PointLatLng(rect.Lat, rect.Lng))
                Dim b = ToWorld(New PointLatLng(rect.Lat - rect.HeightLat, rect.Lng + rect.WidthLng))
                If Math.Abs(b.X - a.X) <= Width AndAlso Math.Abs(b.Y - a.Y) <= Height Then Exit Do
                z -= 1
            Loop
            Zoom = z
            Return True
        End Function

        Public ReadOnly Property IsMouseOverMarker As Boolean
            Get
                Return Overlays.Any(Function(o) o.Markers.Any(Function(m) m.IsMouseOver))
            End Get
        End Property

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim changed As Boolean = False
            For Each o In Overlays
                For Each m In o.Markers
                    Dim over As Boolean = m.IsVisible AndAlso m.LocalArea.Contains(e.Location)
                    If over <> m.IsMouseOver Then m.IsMouseOver = over : changed = True
                Next
            Next
            If changed Then Invalidate()
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            ' MouseWheelZoomType is ignored: each wheel event steps one whole zoom level about the
            ' unchanged centre, whereas the real control set to MousePositionAndCenter zooms
            ' toward the cursor.
            If MouseWheelZoomEnabled Then Zoom = Math.Round(_Zoom) + Math.Sign(e.Delta)
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            Invalidate()
            MyBase.OnResize(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Using gridPen As New Pen(Color.FromArgb(200, 210, 200))
                ' Graticule every 10 degrees (every degree when zoomed in) stands in for the tiles.
                Dim stepDeg As Integer = If(_Zoom >= 7, 1, 10)
                Dim va = ViewArea
                For lng = Math.Floor(va.Lng / stepDeg) * stepDeg To va.Lng + va.WidthLng Step stepDeg
                    Dim x = FromLatLngToLocal(New PointLatLng(0, lng)).X
                    g.DrawLine(gridPen, x, 0, x, Height)
                Next
                For lat = Math.Floor((va.Lat - va.HeightLat) / stepDeg) * stepDeg To va.Lat Step stepDeg
                    Dim y = FromLatLngToLocal(New PointLatLng(lat, 0)).Y
                    g.DrawLine(gridPen, 0, y, Width, y)
                Next
            End Using
            Dim tip As GMapMarker = Nothing
            For Each o In Overlays
                If PolygonsEnabled Then
                    For Each poly In o.Polygons
                        Dim pts = poly.Points.Select(Function(p) FromLatLngToLocal(p)).ToArray
                        If pts.Length < 2 Then Continue For
                        If poly.Fill IsNot Nothing Then g.FillPolygon(poly.Fill, pts)
                        If poly.Stroke IsNot Nothing Then g.DrawPolygon(poly.Stroke, pts)
                    Next
                End If
                If MarkersEnabled Then
                    For Each m In o.Markers
                        Dim p = FromLatLngToLocal(m.Position)
                        m.LocalPosition = New Point(p.X + m.Offset.X, p.Y + m.Offset.Y)
                        If m.IsVisible Then m.OnRender(g)
                        ' Only a hovered marker gets a tooltip, and only the last one found is
                        ' drawn, so MarkerTooltipMode.Always acts like OnMouseOver here; the real
                        ' control draws Always tooltips whether or not the mouse is over the
                        ' marker.
                        If m.IsMouseOver AndAlso m.ToolTipMode <> MarkerTooltipMode.Never AndAlso Not String.IsNullOrEmpty(m.ToolTipText) Then tip = m
                    Next
                End If
            Next
            If tip IsNot Nothing Then
                Dim sz = g.MeasureString(tip.ToolTipText, Font)
                Dim r As New RectangleF(tip.LocalPosition.X + tip.Size.Width, tip.LocalPosition.Y, sz.Width + 4, sz.Height + 4)
                g.FillRectangle(Brushes.LightYellow, r)
                g.DrawRectangle(Pens.Gray, r.X, r.Y, r.Width, r.Height)
                g.DrawString(tip.ToolTipText, Font, Brushes.Black, r.X + 2, r.Y + 2)
            End If
        End Sub

    End Class

End Namespace
