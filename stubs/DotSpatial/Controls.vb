' Stand-in for DotSpatial.Controls (map control, legend, layers, map functions, app host): a plain renderer that keeps
' its layers, view extent and selection and draws points, lines, polygons, grids and labels with System.Drawing.
Imports System.ComponentModel
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports NetTopologySuite.Geometries
Imports Point = System.Drawing.Point

Namespace DotSpatial.Controls

    ''' <summary>DotSpatial's order (callers cast 7 to None).</summary>
    Public Enum FunctionMode
        Info
        ZoomIn
        ZoomOut
        ZoomPan
        Pan
        [Select]
        Label
        None
        Measure
    End Enum

    Public Enum ActionMode
        Prompt
        PromptOnce
        Always
        Never
    End Enum

    Public Enum ShowExtensionsDialogMode
        [Default]
        MapGlyph
        None
        CheckedOnly
    End Enum

    Public Enum YieldStyles
        None = 0
        LeftButton = 1
        RightButton = 2
        Scroll = 4
        Keyboard = 8
        AlwaysOn = 16
    End Enum

    ' ---------------------------------------------------------------- layer interfaces and classes

    Public Interface IMapLayer
        Inherits ILayer
    End Interface

    Public Interface IMapFeatureLayer
        Inherits IMapLayer, IFeatureLayer
    End Interface

    Public Interface IMapPointLayer
        Inherits IMapFeatureLayer
    End Interface

    Public Interface IMapLineLayer
        Inherits IMapFeatureLayer
    End Interface

    Public Interface IMapPolygonLayer
        Inherits IMapFeatureLayer
    End Interface

    Public Interface IMapRasterLayer
        Inherits IMapLayer, IRasterLayer
    End Interface

    Public Interface IMapImageLayer
        Inherits IMapLayer
    End Interface

    Public Interface IMapGroup
        Inherits IMapLayer, IGroup
        ReadOnly Property Layers As IMapLayerCollection
    End Interface

    Public Class MapPointLayer
        Inherits PointLayer
        Implements IMapPointLayer
        Public Sub New()
            MyBase.New(New PointShapefile)
        End Sub
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
        End Sub
    End Class

    Public Class MapLineLayer
        Inherits LineLayer
        Implements IMapLineLayer
        Public Sub New()
            MyBase.New(New LineShapefile)
        End Sub
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
        End Sub
    End Class

    Public Class MapPolygonLayer
        Inherits PolygonLayer
        Implements IMapPolygonLayer
        Public Sub New()
            MyBase.New(New PolygonShapefile)
        End Sub
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
        End Sub
        Public Property ProgressReportingEnabled As Boolean
    End Class

    Public Class MapRasterLayer
        Inherits RasterLayer
        Implements IMapRasterLayer
        Public Sub New(raster As IRaster)
            MyBase.New(raster)
        End Sub
        Public Sub New(fileName As String, raster As IRaster)
            MyBase.New(raster)
        End Sub
    End Class

    Public Class MapImageLayer
        Inherits ImageLayer
        Implements IMapImageLayer
        Public Sub New(image As IImageData)
            MyBase.New(image)
        End Sub
    End Class

    ''' <summary>Layer of a tiled image (no such data is opened here).</summary>
    Public Class MapTiledImageLayer
        Inherits Layer
        Implements IMapLayer
    End Class

    ''' <summary>Texts of a feature layer drawn at each feature (expression "[Field]" filled from the row).</summary>
    Public Class MapLabelLayer
        Inherits Layer
        Implements ILabelLayer, IMapLayer

        Public Sub New()
        End Sub

        Public Sub New(featureLayer As IFeatureLayer)
            Me.FeatureLayer = CType(featureLayer, FeatureLayer)
        End Sub

        Public Property FeatureLayer As FeatureLayer
        Public Property Symbology As LabelScheme = New LabelScheme Implements ILabelLayer.Symbology

        Public Property Symbolizer As LabelSymbolizer Implements ILabelLayer.Symbolizer
            Get
                Return CType(Symbology.Categories(0).Symbolizer, LabelSymbolizer)
            End Get
            Set(value As LabelSymbolizer)
                Symbology.Categories(0).Symbolizer = value
            End Set
        End Property

        ''' <summary>
        ''' Empty in this stub, where Map.DrawLabels works out each label's text and position on
        ''' every paint; in DotSpatial this method builds the layer's labels ahead of drawing.
        ''' </summary>
        Public Sub CreateLabels() Implements ILabelLayer.CreateLabels
        End Sub

        ''' <summary>Label text of one row for a category.</summary>
        Public Shared Function LabelText(expression As String, row As DataRow, floatingFormat As String) As String
            If row Is Nothing Then Return ""
            Return Text.RegularExpressions.Regex.Replace(If(expression, ""), "\[([^\]]+)\]",
                Function(m)
                    If Not row.Table.Columns.Contains(m.Groups(1).Value) Then Return m.Value
                    Dim v = row(m.Groups(1).Value)
                    If IsDBNull(v) Then Return ""
                    If TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then
                        Return If(String.IsNullOrEmpty(floatingFormat), v.ToString, CDbl(v).ToString(floatingFormat))
                    End If
                    Return v.ToString
                End Function)
        End Function
    End Class

    Public Module FeatureLayerExt
        ''' <summary>Adds a label layer with one category of the given expression, font and colour.</summary>
        <Runtime.CompilerServices.Extension>
        Public Function AddLabels(layer As IFeatureLayer, expression As String, font As Font, fontColor As Color) As MapLabelLayer
            Dim fl = CType(layer, FeatureLayer)
            Dim lbl As New MapLabelLayer(fl)
            lbl.Symbology.Categories(0).Expression = expression
            lbl.Symbolizer.FontFamily = font.FontFamily.Name
            lbl.Symbolizer.FontSize = font.Size
            lbl.Symbolizer.FontStyle = font.Style
            lbl.Symbolizer.FontColor = fontColor
            fl.LabelLayer = lbl
            fl.ShowLabels = True
            Return lbl
        End Function
    End Module

    ''' <summary>Layers of a map or group; one of them is the selected layer.</summary>
    Public Interface IMapLayerCollection
        Inherits IList(Of IMapLayer)
        Property SelectedLayer As IMapLayer
        Overloads Function Add(fileName As String) As IMapLayer
        Overloads Function Add(featureSet As IFeatureSet) As IMapFeatureLayer
        Overloads Function Add(raster As IRaster) As IMapRasterLayer
        Sub SuspendEvents()
        Sub ResumeEvents()
    End Interface

    Public Class MapLayerCollection
        Inherits ObjectModel.Collection(Of IMapLayer)
        Implements IMapLayerCollection

        Private ReadOnly _map As Map
        Private ReadOnly _owner As ILegendItem
        Private _selected As IMapLayer
        Private _suspend As Integer

        Friend Sub New(map As Map, owner As ILegendItem)
            _map = map
            _owner = owner
        End Sub

        Public Property SelectedLayer As IMapLayer Implements IMapLayerCollection.SelectedLayer
            Get
                If _map IsNot Nothing AndAlso _map.MapFrame.Layers IsNot Me Then Return _map.Layers.SelectedLayer
                Return _selected
            End Get
            Set(value As IMapLayer)
                If _map IsNot Nothing AndAlso _map.MapFrame.Layers IsNot Me Then
                    _map.Layers.SelectedLayer = value
                    Return
                End If
                If _selected IsNot Nothing Then _selected.IsSelected = False
                _selected = value
                If value IsNot Nothing Then value.IsSelected = True
                _map?.OnLayersChanged()
            End Set
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As IMapLayer)
            Dim li = TryCast(item, LegendItem)
            If li IsNot Nothing Then
                li.Parent = _owner
                RemoveHandler li.ItemChanged, AddressOf LayerChanged
                AddHandler li.ItemChanged, AddressOf LayerChanged
            End If
            If TypeOf item Is MapGroup Then CType(item, MapGroup).SetMap(_map)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            If item Is _selected Then _selected = Nothing
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _selected = Nothing
            Changed()
        End Sub

        Private Sub Changed()
            If _suspend = 0 Then _map?.OnLayersChanged()
        End Sub

        ''' <summary>A layer of these shows otherwise (its new symbology): the legend lists it anew.</summary>
        Private Sub LayerChanged(sender As Object, e As EventArgs)
            If Contains(TryCast(sender, IMapLayer)) Then _map?.Legend?.RefreshNodes()
        End Sub

        Public Overloads Function Add(fileName As String) As IMapLayer Implements IMapLayerCollection.Add
            Dim layer = Map.CreateLayer(DataManager.DefaultDataManager.OpenFile(fileName))
            If layer IsNot Nothing Then Add(layer)
            Return layer
        End Function

        Public Overloads Function Add(featureSet As IFeatureSet) As IMapFeatureLayer Implements IMapLayerCollection.Add
            Dim layer = CType(Map.CreateLayer(featureSet), IMapFeatureLayer)
            Add(layer)
            Return layer
        End Function

        Public Overloads Function Add(raster As IRaster) As IMapRasterLayer Implements IMapLayerCollection.Add
            Dim layer As New MapRasterLayer(raster)
            Add(layer)
            Return layer
        End Function

        Public Sub SuspendEvents() Implements IMapLayerCollection.SuspendEvents
            _suspend += 1
        End Sub

        Public Sub ResumeEvents() Implements IMapLayerCollection.ResumeEvents
            _suspend = Math.Max(0, _suspend - 1)
            Changed()
        End Sub
    End Class

    ''' <summary>A named group of layers.</summary>
    Public Class MapGroup
        Inherits Layer
        Implements IMapGroup

        Private _layers As MapLayerCollection

        Public Sub New()
            _layers = New MapLayerCollection(Nothing, Me)
            LegendType = LegendType.Group
        End Sub

        ''' <summary>The map frame's top-level collection: its layers have no parent group.</summary>
        Protected Sub New(map As Map)
            _layers = New MapLayerCollection(map, Nothing)
        End Sub

        Public Sub New(map As Map, name As String)
            _layers = New MapLayerCollection(map, Me)
            LegendText = name
            LegendType = LegendType.Group
            map?.Layers.Add(Me)
        End Sub

        Friend Sub SetMap(map As Map)
            If map Is Nothing Then Return
            Dim old = _layers.ToList
            _layers = New MapLayerCollection(map, Me)
            For Each l In old
                _layers.Add(l)
            Next
        End Sub

        Public ReadOnly Property Layers As IMapLayerCollection Implements IMapGroup.Layers
            Get
                Return _layers
            End Get
        End Property

        Public Function GetLayers() As IEnumerable(Of ILayer) Implements IGroup.GetLayers
            Return _layers.Cast(Of ILayer).ToList
        End Function

        Public Overrides ReadOnly Property LegendItems As IEnumerable(Of ILegendItem)
            Get
                Return _layers.Cast(Of ILegendItem).ToList
            End Get
        End Property

        Public Overrides ReadOnly Property Extent As Extent
            Get
                Dim e As New Extent
                For Each l In _layers
                    e.ExpandToInclude(l.Extent)
                Next
                Return e
            End Get
        End Property

        Public Overrides Sub Reproject(targetProjection As ProjectionInfo)
            For Each l In _layers
                If l.CanReproject Then l.Reproject(targetProjection)
            Next
        End Sub
    End Class

    ' ---------------------------------------------------------------- map frame and map interfaces

    Public Interface IFrame
        Inherits IReproject
        ReadOnly Property Layers As IMapLayerCollection
    End Interface

    Public Interface IMapFrame
        Inherits IFrame, IMapGroup
        Shadows ReadOnly Property Layers As IMapLayerCollection
        Property View As Rectangle
        Property ViewExtents As Extent
        Sub ResetExtents()
    End Interface

    ''' <summary>The map's top-level layers, its projection and the view (in pixels) being dragged or zoomed.</summary>
    Public Class MapFrame
        Inherits MapGroup
        Implements IMapFrame

        Private ReadOnly _map As Map
        Private _view As Rectangle

        Friend Sub New(map As Map)
            MyBase.New(map)
            _map = map
        End Sub

        Private ReadOnly Property FrameLayers As IMapLayerCollection Implements IFrame.Layers, IMapFrame.Layers
            Get
                Return Layers
            End Get
        End Property

        ''' <summary>The part of the map shown in the control, in the control's pixels.</summary>
        Public Property View As Rectangle Implements IMapFrame.View
            Get
                If _view.IsEmpty Then Return _map.ClientRectangle
                Return _view
            End Get
            Set(value As Rectangle)
                _view = value
                _map.Invalidate()
            End Set
        End Property

        ''' <summary>Turns the dragged or zoomed view into new view extents.</summary>
        Public Sub ResetExtents() Implements IMapFrame.ResetExtents
            If _view.IsEmpty Then Return
            Dim v = _view
            _view = Rectangle.Empty
            Dim c1 = _map.PixelToProj(New Point(v.Left, v.Bottom))
            Dim c2 = _map.PixelToProj(New Point(v.Right, v.Top))
            _map.ViewExtents = New Extent(c1.X, c1.Y, c2.X, c2.Y)
        End Sub

        Public Property ViewExtents As Extent Implements IMapFrame.ViewExtents
            Get
                Return _map.ViewExtents
            End Get
            Set(value As Extent)
                _map.ViewExtents = value
            End Set
        End Property

        Public Overrides Property Projection As ProjectionInfo
            Get
                Return _map.Projection
            End Get
            Set(value As ProjectionInfo)
                _map.Projection = value
            End Set
        End Property

        ''' <summary>Reprojects every layer and the view to another system.</summary>
        Public Overrides Sub Reproject(targetProjection As ProjectionInfo)
            For Each l In Layers
                If l.CanReproject Then l.Reproject(targetProjection)
            Next
            _map.Projection = targetProjection
            _map.ZoomToMaxExtent()
        End Sub
    End Class

    Public Interface IMap
        ReadOnly Property Layers As IMapLayerCollection
        ReadOnly Property MapFrame As IMapFrame
        Property ViewExtents As Extent
        Property Cursor As Cursor
        Function PixelToProj(position As Point) As Coordinate
        Function ProjToPixel(location As Coordinate) As Point
    End Interface

    Public Interface IBasicMap
        Inherits IMap
        Property FunctionMode As FunctionMode
        Property IsBusy As Boolean
        Sub Invalidate()
    End Interface

    ' ---------------------------------------------------------------- map functions

    Public Class GeoMouseArgs
        Inherits MouseEventArgs
        Public Sub New(e As MouseEventArgs, map As IMap)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.Map = map
            GeographicLocation = map.PixelToProj(e.Location)
        End Sub
        Public ReadOnly Property Map As IMap
        Public ReadOnly Property GeographicLocation As Coordinate
    End Class

    Public Interface IMapFunction
        Property Name As String
        ReadOnly Property Enabled As Boolean
        Sub Activate()
        Sub Deactivate()
    End Interface

    ''' <summary>A tool that gets the map's mouse events while it is active.</summary>
    Public Class MapFunction
        Implements IMapFunction

        Public Sub New()
        End Sub

        Public Sub New(map As IMap)
            Me.Map = map
        End Sub

        Public Property Map As IMap
        Public Property Name As String = "" Implements IMapFunction.Name
        Public Property YieldStyle As YieldStyles
        Public ReadOnly Property Enabled As Boolean Implements IMapFunction.Enabled

        Public Overridable Sub Activate() Implements IMapFunction.Activate
            _Enabled = True
            Dim m = TryCast(Map, Map)
            If m IsNot Nothing AndAlso Not m.MapFunctions.Contains(Me) Then m.MapFunctions.Add(Me)
        End Sub

        Public Overridable Sub Deactivate() Implements IMapFunction.Deactivate
            _Enabled = False
        End Sub

        Friend Sub DoMouseDown(e As GeoMouseArgs)
            OnMouseDown(e)
        End Sub

        Friend Sub DoMouseMove(e As GeoMouseArgs)
            OnMouseMove(e)
        End Sub

        Friend Sub DoMouseUp(e As GeoMouseArgs)
            OnMouseUp(e)
        End Sub

        Friend Sub DoMouseWheel(e As GeoMouseArgs)
            OnMouseWheel(e)
        End Sub

        Protected Overridable Sub OnMouseDown(e As GeoMouseArgs)
        End Sub

        Protected Overridable Sub OnMouseMove(e As GeoMouseArgs)
        End Sub

        Protected Overridable Sub OnMouseUp(e As GeoMouseArgs)
        End Sub

        Protected Overridable Sub OnMouseWheel(e As GeoMouseArgs)
        End Sub
    End Class

    ''' <summary>Selects features by a click or a dragged box.</summary>
    Public Class MapFunctionSelect
        Inherits MapFunction

        Private _start As Point?

        Public Sub New(map As IMap)
            MyBase.New(map)
            Name = "Select"
        End Sub

        Protected Overrides Sub OnMouseDown(e As GeoMouseArgs)
            If e.Button = MouseButtons.Left Then _start = e.Location
        End Sub

        Protected Overrides Sub OnMouseUp(e As GeoMouseArgs)
            If e.Button <> MouseButtons.Left OrElse Not _start.HasValue Then Return
            Dim m = TryCast(Map, Map)
            If m IsNot Nothing Then m.SelectByPixels(_start.Value, e.Location)
            _start = Nothing
        End Sub
    End Class

    ' ---------------------------------------------------------------- the map control

    ''' <summary>The map control: keeps its layers, extent and selection and draws them with System.Drawing.</summary>
    Public Class Map
        Inherits Control
        Implements IBasicMap

        Private ReadOnly _frame As MapFrame
        Private _extent As New Extent
        Private ReadOnly _history As New Stack(Of Extent)
        Private _projection As ProjectionInfo = KnownCoordinateSystems.Geographic.World.WGS1984     ' a new map is in latitude/longitude
        Private _functionMode As FunctionMode
        Private _dragStart As Point?
        Private _dragNow As Point

        Public Event ViewExtentsChanged As EventHandler(Of ExtentArgs)
        Public Event ProjectionChanged As EventHandler
        Public Event SelectionChanged As EventHandler
        Public Event LayerAdded As EventHandler

        Public Sub New()
            _frame = New MapFrame(Me)
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Layers As IMapLayerCollection Implements IMap.Layers
            Get
                Return _frame.Layers
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property MapFrame As IMapFrame Implements IMap.MapFrame
            Get
                Return _frame
            End Get
        End Property

        Public ReadOnly Property MapFunctions As New List(Of IMapFunction)

        Public Property Legend As Legend
        Public Property ProgressHandler As IProgressHandler
        ''' <summary>
        ''' CollisionDetection, ExtendBuffer, RedrawLayersWhileResizing, ZoomOutFartherThanMaxExtent
        ''' and both projection modes are only stored here and change nothing. Labels may overlap,
        ''' and an added layer is never defined or reprojected. In DotSpatial, ProjectionModeDefine
        ''' and ProjectionModeReproject decide whether a layer in another projection is prompted
        ''' about, defined or reprojected when it is added.
        ''' </summary>
        Public Property CollisionDetection As Boolean
        Public Property ExtendBuffer As Boolean
        Public Property IsBusy As Boolean Implements IBasicMap.IsBusy
        Public Property IsZoomedToMaxExtent As Boolean
        Public Property ProjectionModeDefine As ActionMode
        Public Property ProjectionModeReproject As ActionMode
        Public Property RedrawLayersWhileResizing As Boolean
        Public Property SelectionEnabled As Boolean = True
        Public Property ZoomOutFartherThanMaxExtent As Boolean

        Private Property IMap_Cursor As Cursor Implements IMap.Cursor
            Get
                Return Cursor
            End Get
            Set(value As Cursor)
                Cursor = value
            End Set
        End Property

        Private Sub IBasicMap_Invalidate() Implements IBasicMap.Invalidate
            Invalidate()
        End Sub

        Public Property FunctionMode As FunctionMode Implements IBasicMap.FunctionMode
            Get
                Return _functionMode
            End Get
            Set(value As FunctionMode)
                _functionMode = value
                ' choosing a mode turns the map functions off; ActivateMapFunction turns one back on
                For Each f In MapFunctions.OfType(Of MapFunction)
                    f.Deactivate()
                Next
                Select Case value
                    Case FunctionMode.ZoomIn, FunctionMode.ZoomOut : Cursor = Cursors.Cross
                    Case FunctionMode.Pan : Cursor = Cursors.SizeAll
                    Case FunctionMode.Select : Cursor = Cursors.Arrow
                    Case FunctionMode.None : Cursor = Cursors.Default
                End Select
            End Set
        End Property

        Public Property Projection As ProjectionInfo
            Get
                Return _projection
            End Get
            Set(value As ProjectionInfo)
                _projection = value
                RaiseEvent ProjectionChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Extent of all layers.</summary>
        Public ReadOnly Property Extent As Extent
            Get
                Dim e As New Extent
                For Each l In Layers
                    e.ExpandToInclude(l.Extent)
                Next
                Return e
            End Get
        End Property

        ''' <summary>What the control shows, widened to the control's shape.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ViewExtents As Extent Implements IMap.ViewExtents
            Get
                If _extent.IsEmpty Then Return _extent.Clone
                Dim s = Scale(), c = _extent.Center
                Dim w = Math.Max(1, ClientSize.Width), h = Math.Max(1, ClientSize.Height)
                Return New Extent(c.X - w * s / 2, c.Y - h * s / 2, c.X + w * s / 2, c.Y + h * s / 2)
            End Get
            Set(value As Extent)
                If value Is Nothing OrElse value.IsEmpty Then Return
                If Not _extent.IsEmpty Then _history.Push(_extent.Clone)
                _extent = value.Clone
                If _extent.Width = 0 Then _extent.SetValues(_extent.MinX - 0.5, _extent.MinY, _extent.MaxX + 0.5, _extent.MaxY)
                If _extent.Height = 0 Then _extent.SetValues(_extent.MinX, _extent.MinY - 0.5, _extent.MaxX, _extent.MaxY + 0.5)
                Invalidate()
                RaiseEvent ViewExtentsChanged(Me, New ExtentArgs(ViewExtents))
            End Set
        End Property

        ''' <summary>Map units per pixel.</summary>
        Private Function Scale() As Double
            Dim w = Math.Max(1, ClientSize.Width), h = Math.Max(1, ClientSize.Height)
            Return Math.Max(_extent.Width / w, _extent.Height / h)
        End Function

        Public Function PixelToProj(position As Point) As Coordinate Implements IMap.PixelToProj
            If _extent.IsEmpty Then Return New Coordinate(position.X, -position.Y)
            Dim s = Scale(), c = _extent.Center
            Return New Coordinate(c.X + (position.X - ClientSize.Width / 2) * s, c.Y - (position.Y - ClientSize.Height / 2) * s)
        End Function

        Public Function ProjToPixel(location As Coordinate) As Point Implements IMap.ProjToPixel
            Dim p = ProjToPixelF(location.X, location.Y)
            Return New Point(CInt(Math.Max(-100000, Math.Min(100000, p.X))), CInt(Math.Max(-100000, Math.Min(100000, p.Y))))
        End Function

        Public Function ProjToPixel(ext As Extent) As Rectangle
            Dim p1 = ProjToPixel(New Coordinate(ext.MinX, ext.MaxY))
            Dim p2 = ProjToPixel(New Coordinate(ext.MaxX, ext.MinY))
            Return Rectangle.FromLTRB(p1.X, p1.Y, p2.X, p2.Y)
        End Function

        Private Function ProjToPixelF(x As Double, y As Double) As PointF
            If _extent.IsEmpty Then Return New PointF(CSng(x), CSng(-y))
            Dim s = Scale(), c = _extent.Center
            Dim v = _frame.View, cr = ClientRectangle
            ' a dragged or zoomed view (map functions) shifts and scales the picture
            Dim kx = If(v.Width > 0, cr.Width / v.Width, 1), ky = If(v.Height > 0, cr.Height / v.Height, 1)
            Dim px = (x - c.X) / s + ClientSize.Width / 2, py = (c.Y - y) / s + ClientSize.Height / 2
            Return New PointF(CSng((px - v.X) * kx), CSng((py - v.Y) * ky))
        End Function

        ' -------- layers

        ''' <summary>The layer for a data set, by its kind.</summary>
        Friend Shared Function CreateLayer(ds As IDataSet) As IMapLayer
            Select Case True
                Case TypeOf ds Is IFeatureSet
                    Dim fs = CType(ds, IFeatureSet)
                    Select Case fs.FeatureType
                        Case FeatureType.Point, FeatureType.MultiPoint : Return New MapPointLayer(fs)
                        Case FeatureType.Line : Return New MapLineLayer(fs)
                        Case Else : Return New MapPolygonLayer(fs)
                    End Select
                Case TypeOf ds Is IRaster : Return New MapRasterLayer(CType(ds, IRaster))
                Case TypeOf ds Is IImageData : Return New MapImageLayer(CType(ds, IImageData))
            End Select
            Return Nothing
        End Function

        Public Function AddLayer(fileName As String) As IMapLayer
            Dim first = Layers.Count = 0
            Dim layer = Layers.Add(fileName)
            If first Then ZoomToMaxExtent()
            Return layer
        End Function

        Public Function AddLayer() As IMapLayer
            Using dlg As New OpenFileDialog With {.Filter = DataManager.DefaultDataManager.DialogReadFilter}
                If dlg.ShowDialog = DialogResult.OK Then Return AddLayer(dlg.FileName)
            End Using
            Return Nothing
        End Function

        Friend Sub OnLayersChanged()
            Legend?.RefreshNodes()
            Invalidate()
            RaiseEvent LayerAdded(Me, EventArgs.Empty)
        End Sub

        Private Shared Sub Collect(layers As IEnumerable(Of IMapLayer), result As List(Of ILayer), groups As List(Of IMapGroup))
            For Each l In layers
                If TypeOf l Is IMapGroup Then
                    groups.Add(CType(l, IMapGroup))
                    Collect(CType(l, IMapGroup).Layers, result, groups)
                Else
                    result.Add(l)
                End If
            Next
        End Sub

        ''' <summary>Every layer, groups opened.</summary>
        Public Function GetAllLayers() As List(Of ILayer)
            Dim result As New List(Of ILayer), groups As New List(Of IMapGroup)
            Collect(Layers, result, groups)
            Return result
        End Function

        Public Function GetAllGroups() As List(Of IMapGroup)
            Dim result As New List(Of ILayer), groups As New List(Of IMapGroup)
            Collect(Layers, result, groups)
            Return groups
        End Function

        ''' <summary>Top-level layers.</summary>
        Public Function GetLayers() As List(Of IMapLayer)
            Return Layers.ToList
        End Function

        Public Function GetPolygonLayers() As IMapPolygonLayer()
            Return GetAllLayers.OfType(Of IMapPolygonLayer).ToArray
        End Function

        Public Function GetPointLayers() As IMapPointLayer()
            Return GetAllLayers.OfType(Of IMapPointLayer).ToArray
        End Function

        Public Function GetLineLayers() As IMapLineLayer()
            Return GetAllLayers.OfType(Of IMapLineLayer).ToArray
        End Function

        Public Function GetRasterLayers() As IMapRasterLayer()
            Return GetAllLayers.OfType(Of IMapRasterLayer).ToArray
        End Function

        Public Function GetFeatureLayers() As IMapFeatureLayer()
            Return GetAllLayers.OfType(Of IMapFeatureLayer).ToArray
        End Function

        ' -------- view

        Public Sub ZoomToMaxExtent()
            Dim e = Extent
            If e.IsEmpty Then Return
            e.ExpandBy(Math.Max(e.Width, e.Height) * 0.05 + If(e.Width = 0 AndAlso e.Height = 0, 1, 0))
            ViewExtents = e
            IsZoomedToMaxExtent = True
        End Sub

        Public Sub ZoomIn()
            ZoomBy(0.5)
        End Sub

        Public Sub ZoomOut()
            ZoomBy(2)
        End Sub

        Private Sub ZoomBy(factor As Double, Optional center As Coordinate = Nothing)
            If _extent.IsEmpty Then Return
            Dim c = If(center, _extent.Center)
            Dim w = _extent.Width * factor / 2, h = _extent.Height * factor / 2
            ViewExtents = New Extent(c.X - w, c.Y - h, c.X + w, c.Y + h)
        End Sub

        Public Sub ZoomToPrevious()
            If _history.Count = 0 Then Return
            _extent = _history.Pop
            Invalidate()
            RaiseEvent ViewExtentsChanged(Me, New ExtentArgs(ViewExtents))
        End Sub

        Public Sub ActivateMapFunction(f As IMapFunction)
            If Not MapFunctions.Contains(f) Then MapFunctions.Add(f)
            f.Activate()
        End Sub

        Public Sub RefreshMap(region As Rectangle)
            Invalidate(region)
        End Sub

        Public Sub ClearSelection()
            For Each fl In GetAllLayers.OfType(Of FeatureLayer)
                fl.Selection.Clear()
            Next
            Invalidate()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Selects the features of the visible, selectable layers under a click or box (pixels).</summary>
        Friend Sub SelectByPixels(p1 As Point, p2 As Point)
            Dim c1 = PixelToProj(p1), c2 = PixelToProj(p2)
            Dim tol = Scale() * 3
            Dim env = New Envelope(Math.Min(c1.X, c2.X) - tol, Math.Max(c1.X, c2.X) + tol, Math.Min(c1.Y, c2.Y) - tol, Math.Max(c1.Y, c2.Y) + tol)
            Dim region = NetTopologySuite.NtsGeometryServices.Instance.CreateGeometryFactory.ToGeometry(env)
            Dim mode = If((ModifierKeys And Keys.Shift) = Keys.Shift, ModifySelectionMode.Append, ModifySelectionMode.Replace)
            Dim selected = TryCast(Layers.SelectedLayer, FeatureLayer)
            For Each fl In GetAllLayers.OfType(Of FeatureLayer)
                If fl.IsVisible AndAlso fl.SelectionEnabled AndAlso (selected Is Nothing OrElse fl Is selected) Then fl.Select(region, mode)
            Next
            Invalidate()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        ' -------- mouse

        Private Iterator Function ActiveFunctions() As IEnumerable(Of MapFunction)
            For Each f In MapFunctions.OfType(Of MapFunction).ToList
                If f.Enabled Then Yield f
            Next
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            If e.Button = MouseButtons.Left AndAlso (FunctionMode = FunctionMode.ZoomIn OrElse FunctionMode = FunctionMode.Pan OrElse FunctionMode = FunctionMode.Select) Then
                _dragStart = e.Location : _dragNow = e.Location
            End If
            Dim ge = New GeoMouseArgs(e, Me)
            For Each f In ActiveFunctions()
                f.DoMouseDown(ge)
            Next
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If _dragStart.HasValue Then
                _dragNow = e.Location
                If FunctionMode = FunctionMode.Pan Then
                    Dim s = _dragStart.Value
                    _frame.View = New Rectangle(s.X - e.X, s.Y - e.Y, ClientSize.Width, ClientSize.Height)
                Else
                    Invalidate()
                End If
            End If
            Dim ge = New GeoMouseArgs(e, Me)
            For Each f In ActiveFunctions()
                f.DoMouseMove(ge)
            Next
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If _dragStart.HasValue AndAlso e.Button = MouseButtons.Left Then
                Dim s = _dragStart.Value
                _dragStart = Nothing
                Select Case FunctionMode
                    Case FunctionMode.Pan
                        _frame.ResetExtents()
                    Case FunctionMode.ZoomIn
                        If Math.Abs(s.X - e.X) > 4 AndAlso Math.Abs(s.Y - e.Y) > 4 Then
                            Dim c1 = PixelToProj(s), c2 = PixelToProj(e.Location)
                            ViewExtents = New Extent(c1.X, c1.Y, c2.X, c2.Y)
                        Else
                            ZoomBy(0.5, PixelToProj(e.Location))
                        End If
                    Case FunctionMode.Select
                        If SelectionEnabled Then SelectByPixels(s, e.Location)
                End Select
            ElseIf e.Button = MouseButtons.Left AndAlso FunctionMode = FunctionMode.ZoomOut Then
                ZoomBy(2, PixelToProj(e.Location))
            End If
            Dim ge = New GeoMouseArgs(e, Me)
            For Each f In ActiveFunctions()
                f.DoMouseUp(ge)
            Next
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            Dim ge = New GeoMouseArgs(e, Me)
            Dim handled = False
            For Each f In ActiveFunctions()
                f.DoMouseWheel(ge)
                handled = True
            Next
            If Not handled Then ZoomBy(If(e.Delta > 0, 0.8, 1.25), PixelToProj(e.Location))
            MyBase.OnMouseWheel(e)
        End Sub

        ' -------- drawing

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            If Not _extent.IsEmpty Then
                ' Layer 0 is the bottom one, as in DotSpatial: layers are drawn in their order.
                For Each l In Layers
                    DrawLayer(e.Graphics, l)
                Next
                For Each l In GetAllLayers.OfType(Of FeatureLayer)
                    If l.IsVisible AndAlso l.ShowLabels AndAlso l.LabelLayer IsNot Nothing AndAlso l.LabelLayer.IsVisible Then DrawLabels(e.Graphics, CType(l.LabelLayer, MapLabelLayer))
                Next
            End If
            If _dragStart.HasValue AndAlso FunctionMode <> FunctionMode.Pan Then
                Using p As New Pen(Color.Black) With {.DashStyle = Drawing2D.DashStyle.Dash}
                    Dim s = _dragStart.Value
                    e.Graphics.DrawRectangle(p, Rectangle.FromLTRB(Math.Min(s.X, _dragNow.X), Math.Min(s.Y, _dragNow.Y), Math.Max(s.X, _dragNow.X), Math.Max(s.Y, _dragNow.Y)))
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawLayer(g As Graphics, layer As ILayer)
            If layer Is Nothing OrElse Not layer.IsVisible Then Return
            Select Case True
                Case TypeOf layer Is IMapGroup
                    For Each l In CType(layer, IMapGroup).Layers
                        DrawLayer(g, l)
                    Next
                Case TypeOf layer Is FeatureLayer : DrawFeatures(g, CType(layer, FeatureLayer))
                Case TypeOf layer Is RasterLayer
                    Dim rl = CType(layer, RasterLayer)
                    If rl.Bitmap Is Nothing Then rl.WriteBitmap()
                    g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                    g.DrawImage(rl.Bitmap, ProjToPixel(rl.Extent))
                Case TypeOf layer Is ImageLayer
                    Dim il = CType(layer, ImageLayer)
                    g.DrawImage(il.DataSet.Image, ProjToPixel(il.Extent))
            End Select
        End Sub

        Private Function ToPixels(seq As Coordinate()) As PointF()
            Return seq.Select(Function(c) ProjToPixelF(c.X, c.Y)).ToArray
        End Function

        Private Sub DrawFeatures(g As Graphics, layer As FeatureLayer)
            Dim fs = layer.DataSet
            If fs Is Nothing Then Return
            Dim cats = layer.CategoryOfFeatures
            Dim view = ViewExtents.ToEnvelope
            For i = 0 To fs.Features.Count - 1
                Dim f = fs.Features(i)
                If f.Geometry Is Nothing OrElse Not layer.IsFeatureVisible(f) OrElse Not f.Geometry.EnvelopeInternal.Intersects(view) Then Continue For
                Dim cat = cats(i)
                If cat Is Nothing OrElse cat.Symbolizer Is Nothing OrElse Not cat.Symbolizer.IsVisible Then Continue For
                Dim sym = If(layer.Selection.Contains(i) AndAlso cat.SelectionSymbolizer IsNot Nothing, cat.SelectionSymbolizer, cat.Symbolizer)
                DrawGeometry(g, f.Geometry, sym, layer.Selection.Contains(i))
            Next
        End Sub

        Private Sub DrawGeometry(g As Graphics, geom As Geometry, sym As IFeatureSymbolizer, selected As Boolean)
            For n = 0 To geom.NumGeometries - 1
                Dim part = geom.GetGeometryN(n)
                Select Case True
                    Case TypeOf part Is NetTopologySuite.Geometries.Point
                        Dim ps = TryCast(sym, PointSymbolizer)
                        Dim ss = If(ps Is Nothing, Nothing, ps.Symbols.OfType(Of SimpleSymbol).FirstOrDefault)
                        Dim size = CSng(If(ps Is Nothing, 6, ps.GetSize.Width))
                        Dim p = ProjToPixelF(part.Coordinate.X, part.Coordinate.Y)
                        Dim r As New RectangleF(p.X - size / 2, p.Y - size / 2, size, size)
                        Using b As New SolidBrush(sym.GetFillColor)
                            ' Rectangle, diamond, triangle and star symbols are all filled as
                            ' squares, every other shape as a circle, and the outline below is
                            ' always drawn as a circle, whereas DotSpatial draws each point shape
                            ' as it is named.
                            If ss IsNot Nothing AndAlso (ss.PointShape = PointShape.Rectangle OrElse ss.PointShape = PointShape.Diamond OrElse ss.PointShape = PointShape.Triangle OrElse ss.PointShape = PointShape.Star) Then
                                g.FillRectangle(b, r)
                            Else
                                g.FillEllipse(b, r)
                            End If
                        End Using
                        If ss IsNot Nothing AndAlso ss.UseOutline Then
                            Using pen As New Pen(If(selected, Color.Cyan, ss.OutlineColor), CSng(ss.OutlineWidth))
                                g.DrawEllipse(pen, r)
                            End Using
                        End If
                    Case TypeOf part Is LineString
                        Dim ls = TryCast(sym, LineSymbolizer)
                        Dim pts = ToPixels(part.Coordinates)
                        If pts.Length < 2 Then Continue For
                        Using pen = If(ls IsNot Nothing AndAlso ls.Strokes.Count > 0, ls.Strokes(0).ToPen(ls.GetWidth), New Pen(sym.GetFillColor))
                            g.DrawLines(pen, pts)
                        End Using
                    Case TypeOf part Is Polygon
                        Dim poly = CType(part, Polygon)
                        Using path As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
                            path.AddPolygon(ToPixels(poly.ExteriorRing.Coordinates))
                            For Each hole In poly.InteriorRings
                                path.AddPolygon(ToPixels(hole.Coordinates))
                            Next
                            Dim psym = TryCast(sym, PolygonSymbolizer)
                            Using b As New SolidBrush(sym.GetFillColor)
                                g.FillPath(b, path)
                            End Using
                            Dim outline = If(psym IsNot Nothing AndAlso psym.Patterns.Count > 0 AndAlso psym.Patterns(0).UseOutline, psym.OutlineSymbolizer, Nothing)
                            If outline IsNot Nothing Then
                                Using pen As New Pen(outline.GetFillColor, CSng(outline.GetWidth))
                                    g.DrawPath(pen, path)
                                End Using
                            End If
                        End Using
                End Select
            Next
        End Sub

        Private Sub DrawLabels(g As Graphics, lbl As MapLabelLayer)
            Dim fl = lbl.FeatureLayer
            If fl Is Nothing OrElse fl.DataSet Is Nothing Then Return
            For Each cat In lbl.Symbology.Categories
                Dim sym = TryCast(cat.Symbolizer, LabelSymbolizer)
                If sym Is Nothing Then Continue For
                Dim rows As HashSet(Of DataRow) = Nothing
                If Not String.IsNullOrEmpty(cat.FilterExpression) Then
                    Try
                        rows = New HashSet(Of DataRow)(fl.DataSet.DataTable.Select(cat.FilterExpression))
                    Catch ex As Exception
                        Continue For
                    End Try
                End If
                Using font As New Font(sym.FontFamily, Math.Max(1, sym.FontSize), sym.FontStyle), b As New SolidBrush(sym.FontColor)
                    For Each f In fl.DataSet.Features
                        If f.Geometry Is Nothing OrElse (rows IsNot Nothing AndAlso Not rows.Contains(f.DataRow)) Then Continue For
                        Dim txt = MapLabelLayer.LabelText(cat.Expression, f.DataRow, sym.FloatingFormat)
                        If txt = "" Then Continue For
                        Dim c = If(TypeOf f.Geometry Is Polygon OrElse TypeOf f.Geometry Is MultiPolygon, f.Geometry.InteriorPoint.Coordinate, f.Geometry.Centroid.Coordinate)
                        Dim p = ProjToPixelF(c.X, c.Y)
                        g.DrawString(txt, font, b, p.X + sym.OffsetX, p.Y - sym.OffsetY)
                    Next
                End Using
            Next
        End Sub
    End Class

    Public Class ExtentArgs
        Inherits EventArgs
        Public Sub New(ext As Extent)
            Extent = ext
        End Sub
        Public ReadOnly Property Extent As Extent
    End Class

    ' ---------------------------------------------------------------- legend

    ''' <summary>
    ''' The list of layers (a tree with a check box per layer), a layer of several categories with each category's text and
    ''' colour under it; picking a layer makes it the selected layer.
    ''' </summary>
    Public Class Legend
        Inherits TreeView

        Private ReadOnly _frames As New List(Of IFrame)
        Private _filling As Boolean

        ''' <summary>
        ''' A WinForms TreeView with check boxes and colour swatches stands in here for DotSpatial's
        ''' legend, which draws its own tree with symbol previews; the extra properties below are
        ''' only stored.
        ''' </summary>
        Public Sub New()
            CheckBoxes = True
            HideSelection = False
            ImageList = New ImageList With {.ColorDepth = ColorDepth.Depth32Bit}     ' (the 8-bit default shifts the colours)
            ImageList.Images.Add(New Bitmap(16, 16))    ' (a layer: no colour)
        End Sub

        Public Property ControlRectangle As Rectangle
        Public Property DocumentRectangle As Rectangle

        Public Property Indentation As Integer
            Get
                Return Indent
            End Get
            Set(value As Integer)
                Indent = value
            End Set
        End Property
        Public Property HorizontalScrollEnabled As Boolean
        Public Property VerticalScrollEnabled As Boolean = True
        Public Property IsInitialized As Boolean
        Public Property ProgressHandler As IProgressHandler
        Public Property ResetOnResize As Boolean
        Public Property SelectionFontColor As Color
        Public Property SelectionHighlight As Color
        Public Property UseLegendForSelection As Boolean

        Public ReadOnly Property RootNodes As List(Of ILegendItem)
            Get
                Return _frames.SelectMany(Function(f) f.Layers.Cast(Of ILegendItem)).ToList
            End Get
        End Property

        Public Sub AddMapFrame(frame As IFrame)
            If Not _frames.Contains(frame) Then _frames.Add(frame)
            RefreshNodes()
        End Sub

        Public Sub RefreshNodes()
            If InvokeRequired Then
                BeginInvoke(New MethodInvoker(AddressOf RefreshNodes))
                Return
            End If
            _filling = True
            BeginUpdate()
            Nodes.Clear()
            For Each f In _frames
                AddNodes(Nodes, f.Layers)
            Next
            EndUpdate()
            _filling = False
        End Sub

        Private Sub AddNodes(target As TreeNodeCollection, layers As IEnumerable(Of IMapLayer))
            For Each l In layers
                If Not l.LegendItemVisible Then Continue For
                Dim n As New TreeNode(l.LegendText) With {.Tag = l, .Checked = l.IsVisible}
                target.Add(n)
                If TypeOf l Is IMapGroup Then
                    AddNodes(n.Nodes, CType(l, IMapGroup).Layers)
                    If l.IsExpanded Then n.Expand()
                End If
                Dim fl = TryCast(l, FeatureLayer)
                If fl IsNot Nothing AndAlso fl.Symbology.NumCategories > 1 Then
                    For Each c In fl.Symbology.GetCategories.Where(Function(x) x.LegendItemVisible)
                        Dim key = Swatch(c.GetColor)
                        n.Nodes.Add(New TreeNode(c.LegendText) With {.Tag = c, .Checked = l.IsVisible, .ImageKey = key, .SelectedImageKey = key})
                    Next
                    If l.IsExpanded Then n.Expand()
                End If
                If l.IsSelected Then SelectedNode = n
            Next
        End Sub

        ''' <summary>The key of a square of the colour among the legend's images (made once a colour).</summary>
        Private Function Swatch(c As Color) As String
            Dim key = c.ToArgb.ToString
            If Not ImageList.Images.ContainsKey(key) Then
                Dim bmp As New Bitmap(16, 16)
                Using g = Graphics.FromImage(bmp), b As New SolidBrush(c)
                    g.FillRectangle(b, 2, 2, 12, 12)
                    g.DrawRectangle(Pens.Gray, 2, 2, 12, 12)
                End Using
                ImageList.Images.Add(key, bmp)
            End If
            Return key
        End Function

        ''' <summary>
        ''' Empty in this stub, since the TreeView scrolls by itself; DotSpatial's legend resets its
        ''' own scroll position here.
        ''' </summary>
        Public Sub ResetScroll()
        End Sub

        Public Sub ClearSelection()
            SelectedNode = Nothing
        End Sub

        Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
            If _filling Then Return
            Dim l = TryCast(e.Node.Tag, ILayer)
            If l IsNot Nothing Then l.IsVisible = e.Node.Checked
            For Each f In _frames.OfType(Of MapFrame)
                f.View = f.View
            Next
            For Each m In _frames
                Dim mf = TryCast(m, IMapFrame)
                If mf IsNot Nothing Then mf.View = mf.View
            Next
        End Sub

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            If _filling Then Return
            Dim l = TryCast(e.Node.Tag, IMapLayer)
            If l IsNot Nothing AndAlso _frames.Count > 0 Then
                _filling = True
                _frames(0).Layers.SelectedLayer = l
                _filling = False
            End If
        End Sub
    End Class

    ' ---------------------------------------------------------------- application host

    ''' <summary>Host of the map, legend and extensions (extensions are not loaded in this stand-in).</summary>
    Public Class AppManager
        Inherits Component

        Public Sub New()
            SerializationManager = New SerializationManager(Me)
        End Sub

        Public Property Directories As List(Of String) = New List(Of String)
        Public Property ShowExtensionsDialogMode As ShowExtensionsDialogMode
        Public Property Map As Map
        Public Property Legend As Legend
        Public Property SerializationManager As SerializationManager
        Public Property DockManager As Docking.IDockManager
        Public Property HeaderControl As Header.IHeaderControl
        Public Property ProgressHandler As IProgressHandler

        ''' <summary>
        ''' No extension is loaded from Directories here: the call only joins the map to the legend.
        ''' DotSpatial's AppManager finds and loads the plugin assemblies in those directories, and
        ''' activates them.
        ''' </summary>
        Public Sub LoadExtensions()
            If Map IsNot Nothing AndAlso Legend IsNot Nothing Then
                Map.Legend = Legend
                Legend.AddMapFrame(Map.MapFrame)
            End If
        End Sub
    End Class

    ''' <summary>Saves a project: the layer files and custom settings, as XML.</summary>
    Public Class SerializationManager
        Private ReadOnly _app As AppManager
        Private ReadOnly _settings As New Dictionary(Of String, Object)

        Public Sub New(app As AppManager)
            _app = app
        End Sub

        Public Property SaveDialogFilterText As String = "DotSpatial Project Files (*.dspx)|*.dspx"
        Public Property CurrentProjectFile As String

        Public Sub SetCustomSetting(Of T)(key As String, value As T)
            _settings(key) = value
        End Sub

        Public Function GetCustomSetting(Of T)(key As String, defaultValue As T) As T
            Dim v As Object = Nothing
            If _settings.TryGetValue(key, v) Then Return CType(v, T)
            Return defaultValue
        End Function

        ''' <summary>
        ''' Only the layer file paths, layer names and the text of each custom setting are written.
        ''' A DotSpatial project file holds the serialized map with its layers and symbology.
        ''' Nothing here reads such a file back.
        ''' </summary>
        Public Sub SaveProject(fileName As String)
            Dim doc As New XElement("Project",
                New XElement("Layers", If(_app.Map Is Nothing, Nothing, _app.Map.GetAllLayers.Where(Function(l) l.DataSet IsNot Nothing).Select(Function(l) New XElement("Layer", New XAttribute("File", If(l.DataSet.Filename, "")), New XAttribute("Name", l.LegendText))))),
                New XElement("Settings", _settings.Select(Function(kv) New XElement("Setting", New XAttribute("Key", kv.Key), New XAttribute("Value", If(kv.Value, "").ToString)))))
            doc.Save(fileName)
            CurrentProjectFile = fileName
        End Sub
    End Class

    ''' <summary>Print layout: a picture of the map to print.</summary>
    Public Class LayoutForm
        Inherits Form

        Private ReadOnly pic As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}

        ''' <summary>
        ''' Only a snapshot of the map control is shown and printed, scaled to the page margins,
        ''' whereas DotSpatial's layout form is an editor of map, legend, scale bar and other page
        ''' elements.
        ''' </summary>
        Public Sub New()
            Text = "Print Layout"
            Controls.Add(pic)
            Dim tb As New ToolStrip
            tb.Items.Add("Print", Nothing, AddressOf PrintMap)
            Controls.Add(tb)
        End Sub

        Public Property MapControl As Map

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If MapControl IsNot Nothing AndAlso MapControl.Width > 0 AndAlso MapControl.Height > 0 Then
                Dim bmp As New Bitmap(MapControl.Width, MapControl.Height)
                MapControl.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                pic.Image = bmp
            End If
        End Sub

        Private Sub PrintMap(sender As Object, e As EventArgs)
            Using doc As New Printing.PrintDocument, dlg As New PrintDialog With {.Document = doc}
                AddHandler doc.PrintPage, Sub(s, pe) pe.Graphics.DrawImage(pic.Image, pe.MarginBounds)
                If pic.Image IsNot Nothing AndAlso dlg.ShowDialog(Me) = DialogResult.OK Then doc.Print()
            End Using
        End Sub
    End Class

End Namespace

Namespace DotSpatial.Controls.Docking

    Public Class DockablePanel
        Public Property Key As String
        Public Property Caption As String
        Public Property InnerControl As Control
    End Class

    Public Class DockablePanelEventArgs
        Inherits EventArgs
        Public Property ActivePanelKey As String
    End Class

    Public Interface IDockManager
        Event ActivePanelChanged As EventHandler(Of DockablePanelEventArgs)
        Event PanelAdded As EventHandler(Of DockablePanelEventArgs)
        Event PanelClosed As EventHandler(Of DockablePanelEventArgs)
        Event PanelHidden As EventHandler(Of DockablePanelEventArgs)
        Event PanelRemoved As EventHandler(Of DockablePanelEventArgs)
        Sub Add(panel As DockablePanel)
        Sub HidePanel(key As String)
        Sub Remove(key As String)
        Sub ResetLayout()
        Sub SelectPanel(key As String)
        Sub ShowPanel(key As String)
    End Interface

End Namespace

Namespace DotSpatial.Controls.Header

    Public Class HeaderItem
        Public Property Key As String
    End Class

    Public Class RootItemEventArgs
        Inherits EventArgs
        Public Property SelectedRootKey As String
    End Class

    Public Class StatusPanel
        Public Property Caption As String
    End Class

    Public Interface IHeaderControl
        Event RootItemSelected As EventHandler(Of RootItemEventArgs)
        Function Add(item As HeaderItem) As Object
        Sub Remove(key As String)
        Sub RemoveAll()
        Sub SelectRoot(key As String)
    End Interface

    Public Interface IStatusControl
        Inherits IProgressHandler
        Sub Add(panel As StatusPanel)
        Sub Remove(panel As StatusPanel)
    End Interface

End Namespace

Namespace DotSpatial.Plugins.Measure

    ''' <summary>Measures the length and area of a line clicked on the map (double-click ends it).</summary>
    Public Class MapFunctionMeasure
        Inherits MapFunction

        Private ReadOnly _points As New List(Of Coordinate)

        Public Sub New(map As IMap)
            MyBase.New(map)
            Name = "Measure"
        End Sub

        Public ReadOnly Property Length As Double
            Get
                Return If(_points.Count < 2, 0, New LineString(_points.ToArray).Length)
            End Get
        End Property

        Public ReadOnly Property Area As Double
            Get
                If _points.Count < 3 Then Return 0
                Return New Polygon(New LinearRing(_points.Concat({_points(0)}).ToArray)).Area
            End Get
        End Property

        ''' <summary>
        ''' Clicked points are kept in map units with no dialog and nothing drawn. A right click
        ''' clears them, and a double click does not end the line here. DotSpatial's measure
        ''' function reports distance and area in its own measuring dialog.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(e As GeoMouseArgs)
            If e.Button = MouseButtons.Right Then
                _points.Clear()
            ElseIf e.Button = MouseButtons.Left Then
                _points.Add(e.GeographicLocation)
            End If
        End Sub
    End Class

End Namespace

Namespace DotSpatial.Analysis

    Public Class VectorToRaster
        ''' <summary>Grid of a field's values: each cell takes the value of the polygon holding its centre.</summary>
        Public Shared Function ToRaster(source As IFeatureSet, cellSize As Double, fieldName As String, outputFileName As String) As IRaster
            Dim ext = source.Extent
            Dim cols = Math.Max(1, CInt(Math.Ceiling(ext.Width / cellSize))), rows = Math.Max(1, CInt(Math.Ceiling(ext.Height / cellSize)))
            Dim r As New Raster(rows, cols)
            r.Bounds = New RasterBounds(rows, cols, New Extent(ext.MinX, ext.MaxY - rows * cellSize, ext.MinX + cols * cellSize, ext.MaxY))
            Dim gf = NetTopologySuite.NtsGeometryServices.Instance.CreateGeometryFactory
            For row = 0 To rows - 1
                For col = 0 To cols - 1
                    Dim pt = gf.CreatePoint(New Coordinate(r.Extent.MinX + (col + 0.5) * cellSize, r.Extent.MaxY - (row + 0.5) * cellSize))
                    r.Value(row, col) = r.NoDataValue
                    For Each f In source.Features
                        If f.Geometry.Contains(pt) Then
                            r.Value(row, col) = CDbl(If(IsDBNull(f.DataRow(fieldName)), r.NoDataValue, f.DataRow(fieldName)))
                            Exit For
                        End If
                    Next
                Next
            Next
            r.Projection = source.Projection
            r.SaveAs(outputFileName)
            Return r
        End Function
    End Class

End Namespace
