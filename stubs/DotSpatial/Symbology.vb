' Stand-in for DotSpatial.Symbology: layers, schemes, categories and symbolizers as plain data that the map control
' (Controls.vb) draws; category filters are DataTable.Select expressions.
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports NetTopologySuite.Geometries

Namespace DotSpatial.Symbology

    Public Enum LegendType
        Custom
        Group
        Layer
        Scheme
        Symbol
    End Enum

    Public Enum ModifySelectionMode
        Replace
        Append
        Subtract
        Intersect
    End Enum

    Public Enum ClassificationType
        Custom
        Quantities
        UniqueValues
    End Enum

    Public Enum IntervalMethod
        EqualInterval
        EqualFrequency
        NaturalBreaks
        Manual
    End Enum

    Public Enum IntervalSnapMethod
        None
        SignificantFigures
        Rounding
        DataValue
    End Enum

    Public Enum LabelPlacementMethod
        Centroid
        InteriorPoint
    End Enum

    Public Enum GradientType
        Linear
        Circular
        Rectangular
        Contour
    End Enum

    Public Enum PointShape
        Undefined
        Ellipse
        Hexagon
        Pentagon
        Rectangle
        Star
        Triangle
        Diamond
    End Enum

    Public Interface ILegendItem
        Property LegendText As String
        Property IsVisible As Boolean
        Property IsSelected As Boolean
        Property IsExpanded As Boolean
        Property LegendItemVisible As Boolean
        Property LegendType As LegendType
        ReadOnly Property LegendItems As IEnumerable(Of ILegendItem)
        Function GetParentItem() As ILegendItem
    End Interface

    ''' <summary>Something listed in the legend.</summary>
    Public Class LegendItem
        Implements ILegendItem

        Friend Parent As ILegendItem

        Public Overridable Property LegendText As String = "" Implements ILegendItem.LegendText
        Public Overridable Property IsVisible As Boolean = True Implements ILegendItem.IsVisible
        Public Property IsSelected As Boolean Implements ILegendItem.IsSelected
        Public Property IsExpanded As Boolean = True Implements ILegendItem.IsExpanded
        Public Property LegendItemVisible As Boolean = True Implements ILegendItem.LegendItemVisible
        Public Property LegendType As LegendType = LegendType.Layer Implements ILegendItem.LegendType

        Public Overridable ReadOnly Property LegendItems As IEnumerable(Of ILegendItem) Implements ILegendItem.LegendItems
            Get
                ' Every item reports no children in this stub, layers and schemes included, unlike
                ' DotSpatial, where a layer lists its scheme's categories in the legend.
                Return New List(Of ILegendItem)
            End Get
        End Property

        Public Function GetParentItem() As ILegendItem Implements ILegendItem.GetParentItem
            Return Parent
        End Function

        ''' <summary>Raised when the item shows otherwise in the legend (a layer's new symbology).</summary>
        Friend Event ItemChanged As EventHandler
        Friend Sub OnItemChanged()
            RaiseEvent ItemChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Interface ILayer
        Inherits ILegendItem, IReproject, IDisposeLock, IDisposable
        Property DataSet As IDataSet
        ReadOnly Property Extent As Extent
        Property SelectionEnabled As Boolean
        Property ProgressHandler As IProgressHandler
    End Interface

    ''' <summary>A layer over a data set.</summary>
    Public Class Layer
        Inherits LegendItem
        Implements ILayer

        Private _dataSet As IDataSet
        Private _locks As Integer

        Public Overridable Property DataSet As IDataSet Implements ILayer.DataSet
            Get
                Return _dataSet
            End Get
            Set(value As IDataSet)
                _dataSet = value
                If value IsNot Nothing AndAlso LegendText = "" Then LegendText = value.Name
            End Set
        End Property

        Public Overridable ReadOnly Property Extent As Extent Implements ILayer.Extent
            Get
                Return If(_dataSet Is Nothing, New Extent, _dataSet.Extent)
            End Get
        End Property

        Public Overridable Property Projection As ProjectionInfo Implements IReproject.Projection
            Get
                Return If(_dataSet Is Nothing, Nothing, _dataSet.Projection)
            End Get
            Set(value As ProjectionInfo)
                If _dataSet IsNot Nothing Then _dataSet.Projection = value
            End Set
        End Property

        Public ReadOnly Property CanReproject As Boolean Implements IReproject.CanReproject
            Get
                Return _dataSet IsNot Nothing AndAlso _dataSet.CanReproject
            End Get
        End Property

        Public Overridable Sub Reproject(targetProjection As ProjectionInfo) Implements IReproject.Reproject
            If _dataSet IsNot Nothing Then _dataSet.Reproject(targetProjection)
        End Sub

        Public Property SelectionEnabled As Boolean = True Implements ILayer.SelectionEnabled
        Public Property ProgressHandler As IProgressHandler Implements ILayer.ProgressHandler

        Public Sub LockDispose() Implements IDisposeLock.LockDispose
            _locks += 1
        End Sub

        Public Sub UnlockDispose() Implements IDisposeLock.UnlockDispose
            _locks -= 1
        End Sub

        Public ReadOnly Property IsDisposeLocked As Boolean
            Get
                Return _locks > 0
            End Get
        End Property

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            If _locks <= 0 AndAlso _dataSet IsNot Nothing Then _dataSet.Dispose()
        End Sub
    End Class

    Public Interface IGroup
        Inherits ILayer
        Function GetLayers() As IEnumerable(Of ILayer)
    End Interface

    ' ---------------------------------------------------------------- symbols, strokes, patterns

    Public Class Size2D
        Public Sub New()
        End Sub
        Public Sub New(width As Double, height As Double)
            Me.Width = width : Me.Height = height
        End Sub
        Public Property Width As Double
        Public Property Height As Double
    End Class

    Public Interface ISymbol
        Property Size As Size2D
        Property Color As Color
        Property Angle As Double
    End Interface

    Public Class SimpleSymbol
        Implements ISymbol

        Public Sub New()
        End Sub

        Public Sub New(color As Color, shape As PointShape, size As Double)
            Me.Color = color : PointShape = shape : Me.Size = New Size2D(size, size)
        End Sub

        Public Property Color As Color = Color.Black Implements ISymbol.Color
        Public Property Size As Size2D = New Size2D(4, 4) Implements ISymbol.Size
        Public Property Angle As Double Implements ISymbol.Angle
        Public Property PointShape As PointShape = PointShape.Ellipse
        Public Property OutlineColor As Color = Color.Black
        Public Property OutlineWidth As Double = 1
        Public Property UseOutline As Boolean = True
        Public Property Opacity As Single = 1
    End Class

    Public Interface IStroke
        Property Color As Color
        Property Width As Double
        Function ToPen(width As Double) As Pen
    End Interface

    Public Class SimpleStroke
        Implements IStroke

        Public Sub New()
        End Sub

        Public Sub New(width As Double, color As Color)
            Me.Width = width : Me.Color = color
        End Sub

        Public Property Color As Color = Color.Black Implements IStroke.Color
        Public Property Width As Double = 1 Implements IStroke.Width
        Public Property DashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid

        Public Function ToPen(width As Double) As Pen Implements IStroke.ToPen
            Return New Pen(Color, CSng(width)) With {.DashStyle = DashStyle}
        End Function
    End Class

    Public Interface IPattern
        Property UseOutline As Boolean
        Property Outline As LineSymbolizer
        Function GetFillColor() As Color
    End Interface

    Public MustInherit Class Pattern
        Implements IPattern
        Public Property UseOutline As Boolean = True Implements IPattern.UseOutline
        Public Property Outline As LineSymbolizer = New LineSymbolizer(Color.Black, 1) Implements IPattern.Outline
        Public MustOverride Function GetFillColor() As Color Implements IPattern.GetFillColor
    End Class

    Public Class SimplePattern
        Inherits Pattern
        Public Sub New()
        End Sub
        Public Sub New(fillColor As Color)
            Me.FillColor = fillColor
        End Sub
        Public Property FillColor As Color = Color.LightGray
        Public Property Opacity As Single = 1
        Public Overrides Function GetFillColor() As Color
            Return If(Opacity < 1, Color.FromArgb(CInt(Math.Max(0, Opacity) * FillColor.A), FillColor), FillColor)
        End Function
    End Class

    Public Class GradientPattern
        Inherits Pattern
        Public Property GradientType As GradientType
        Public Property Angle As Double
        Public Property Colors As Color() = {Color.White, Color.Black}
        Public Property Positions As Single() = {0, 1}
        Public Overrides Function GetFillColor() As Color
            Return Colors(0)
        End Function
    End Class

    Public Class HatchPattern
        Inherits Pattern
        Public Property HatchStyle As Drawing2D.HatchStyle
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Transparent
        Public Property ForeColorOpacity As Single = 1
        Public Overrides Function GetFillColor() As Color
            Return ForeColor
        End Function
    End Class

    ' ---------------------------------------------------------------- symbolizers

    Public Interface IFeatureSymbolizer
        Inherits ICloneable
        Property IsVisible As Boolean
        Function GetFillColor() As Color
    End Interface

    Public MustInherit Class FeatureSymbolizer
        Inherits LegendItem
        Implements IFeatureSymbolizer

        Public Overrides Property IsVisible As Boolean = True Implements IFeatureSymbolizer.IsVisible
        Public MustOverride Function GetFillColor() As Color Implements IFeatureSymbolizer.GetFillColor

        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

    Public Class PointSymbolizer
        Inherits FeatureSymbolizer

        Public Sub New()
            Symbols.Add(New SimpleSymbol)
        End Sub

        Public Sub New(symbol As ISymbol)
            Symbols.Add(symbol)
        End Sub

        Public Sub New(color As Color, shape As PointShape, size As Double)
            Symbols.Add(New SimpleSymbol(color, shape, size))
        End Sub

        Public Property Symbols As IList(Of ISymbol) = New List(Of ISymbol)

        Public Sub SetOutline(color As Color, width As Double)
            For Each s In Symbols.OfType(Of SimpleSymbol)
                s.OutlineColor = color : s.OutlineWidth = width : s.UseOutline = True
            Next
        End Sub

        Public Overrides Function GetFillColor() As Color
            Return If(Symbols.Count > 0, Symbols(0).Color, Color.Empty)
        End Function

        Public Function GetSize() As Size2D
            Return If(Symbols.Count > 0, Symbols(0).Size, New Size2D(4, 4))
        End Function

        Public Overrides Function Clone() As Object
            Dim c = CType(MemberwiseClone(), PointSymbolizer)
            c.Symbols = New List(Of ISymbol)(Symbols)
            Return c
        End Function
    End Class

    Public Class LineSymbolizer
        Inherits FeatureSymbolizer

        Public Sub New()
            Strokes.Add(New SimpleStroke)
        End Sub

        Public Sub New(color As Color, width As Double)
            Strokes.Add(New SimpleStroke(width, color))
        End Sub

        Public Property Strokes As IList(Of IStroke) = New List(Of IStroke)

        Public Overrides Function GetFillColor() As Color
            Return If(Strokes.Count > 0, Strokes(0).Color, Color.Empty)
        End Function

        Public Function GetWidth() As Double
            Return If(Strokes.Count > 0, Strokes(0).Width, 1)
        End Function

        Public Sub SetFillColor(color As Color)
            If Strokes.Count > 0 Then Strokes(0).Color = color
        End Sub

        Public Overrides Function Clone() As Object
            Dim c = CType(MemberwiseClone(), LineSymbolizer)
            c.Strokes = New List(Of IStroke)(Strokes)
            Return c
        End Function
    End Class

    Public Class PolygonSymbolizer
        Inherits FeatureSymbolizer

        Public Sub New()
            Patterns.Add(New SimplePattern)
        End Sub

        Public Sub New(fillColor As Color)
            Patterns.Add(New SimplePattern(fillColor))
        End Sub

        Public Sub New(fillColor As Color, outlineColor As Color, outlineWidth As Double)
            Patterns.Add(New SimplePattern(fillColor) With {.Outline = New LineSymbolizer(outlineColor, outlineWidth)})
        End Sub

        Public Property Patterns As IList(Of IPattern) = New List(Of IPattern)

        Public Property OutlineSymbolizer As LineSymbolizer
            Get
                Return If(Patterns.Count > 0, Patterns(0).Outline, New LineSymbolizer)
            End Get
            Set(value As LineSymbolizer)
                For Each p In Patterns
                    p.Outline = value
                Next
            End Set
        End Property

        Public Overrides Function GetFillColor() As Color
            Return If(Patterns.Count > 0, Patterns(0).GetFillColor, Color.Empty)
        End Function

        Public Overrides Function Clone() As Object
            Dim c = CType(MemberwiseClone(), PolygonSymbolizer)
            c.Patterns = New List(Of IPattern)(Patterns)
            Return c
        End Function
    End Class

    ' ---------------------------------------------------------------- categories and schemes

    Public Interface IFeatureCategory
        Property FilterExpression As String
        Property LegendText As String
        Property LegendItemVisible As Boolean
        Property Symbolizer As IFeatureSymbolizer
        Property SelectionSymbolizer As IFeatureSymbolizer
        Function GetColor() As Color
    End Interface

    Public MustInherit Class FeatureCategory
        Inherits LegendItem
        Implements IFeatureCategory

        Public Property FilterExpression As String Implements IFeatureCategory.FilterExpression
        Public Overrides Property LegendText As String Implements IFeatureCategory.LegendText
        Public Property SelectionSymbolizer As IFeatureSymbolizer Implements IFeatureCategory.SelectionSymbolizer
        Protected _symbolizer As IFeatureSymbolizer

        Public Property LegendItemVisibleCategory As Boolean Implements IFeatureCategory.LegendItemVisible
            Get
                Return LegendItemVisible
            End Get
            Set(value As Boolean)
                LegendItemVisible = value
            End Set
        End Property

        Public Property Symbolizer As IFeatureSymbolizer Implements IFeatureCategory.Symbolizer
            Get
                Return _symbolizer
            End Get
            Set(value As IFeatureSymbolizer)
                _symbolizer = value
            End Set
        End Property

        Public Function GetColor() As Color Implements IFeatureCategory.GetColor
            Return If(_symbolizer Is Nothing, Color.Empty, _symbolizer.GetFillColor)
        End Function
    End Class

    Public Class PointCategory
        Inherits FeatureCategory

        Public Sub New()
            Me.New(New PointSymbolizer)
        End Sub

        Public Sub New(color As Color, shape As PointShape, size As Double)
            Me.New(New PointSymbolizer(color, shape, size))
        End Sub

        Public Sub New(symbolizer As PointSymbolizer)
            _symbolizer = symbolizer
            SelectionSymbolizer = New PointSymbolizer(Color.Cyan, PointShape.Ellipse, symbolizer.GetSize.Width)
        End Sub

        Public Shadows Property Symbolizer As PointSymbolizer
            Get
                Return CType(_symbolizer, PointSymbolizer)
            End Get
            Set(value As PointSymbolizer)
                _symbolizer = value
            End Set
        End Property
    End Class

    Public Class LineCategory
        Inherits FeatureCategory

        Public Sub New()
            Me.New(New LineSymbolizer)
        End Sub

        Public Sub New(symbolizer As LineSymbolizer)
            _symbolizer = symbolizer
            SelectionSymbolizer = New LineSymbolizer(Color.Cyan, symbolizer.GetWidth)
        End Sub

        Public Shadows Property Symbolizer As LineSymbolizer
            Get
                Return CType(_symbolizer, LineSymbolizer)
            End Get
            Set(value As LineSymbolizer)
                _symbolizer = value
            End Set
        End Property
    End Class

    Public Class PolygonCategory
        Inherits FeatureCategory

        Public Sub New()
            Me.New(New PolygonSymbolizer)
        End Sub

        Public Sub New(fillColor As Color, outlineColor As Color, outlineWidth As Double)
            Me.New(New PolygonSymbolizer(fillColor, outlineColor, outlineWidth))
        End Sub

        Public Sub New(symbolizer As PolygonSymbolizer)
            _symbolizer = symbolizer
            SelectionSymbolizer = New PolygonSymbolizer(Color.Transparent, Color.Cyan, 2)
        End Sub

        Public Shadows Property Symbolizer As PolygonSymbolizer
            Get
                Return CType(_symbolizer, PolygonSymbolizer)
            End Get
            Set(value As PolygonSymbolizer)
                _symbolizer = value
            End Set
        End Property
    End Class

    Public Class FeatureEditorSettings
        Public Property NumBreaks As Integer = 5
        Public Property ClassificationType As ClassificationType
        Public Property IntervalMethod As IntervalMethod
        Public Property FieldName As String
        Public Property IntervalSnapMethod As IntervalSnapMethod
    End Class

    Public Interface IFeatureScheme
        Inherits ICloneable
        Property LegendText As String
        Property AppearsInLegend As Boolean
        ReadOnly Property NumCategories As Integer
        Function GetCategories() As IList(Of IFeatureCategory)
        Sub AddCategory(category As IFeatureCategory)
        Sub ClearCategories()
    End Interface

    ''' <summary>A scheme's categories; the legend of the scheme's layer lists them anew when a range is removed.</summary>
    Public Class CategoryCollection(Of T)
        Inherits List(Of T)

        Private ReadOnly _scheme As LegendItem

        Friend Sub New(scheme As LegendItem)
            _scheme = scheme
        End Sub

        ''' <summary>
        ''' Only RemoveRange tells the owning layer that its legend changed, through the scheme's
        ''' Parent that SetScheme assigns; Add, Clear and the other List members raise nothing here,
        ''' unlike DotSpatial's category list, which reports every change. Before the scheme has a
        ''' parent, the null-conditional call is skipped.
        ''' </summary>
        Public Shadows Sub RemoveRange(index As Integer, count As Integer)
            MyBase.RemoveRange(index, count)
            TryCast(_scheme.Parent, LegendItem)?.OnItemChanged()
        End Sub
    End Class

    ''' <summary>Categories of a vector layer, tried in order against each feature's row.</summary>
    Public MustInherit Class FeatureScheme(Of T As FeatureCategory)
        Inherits LegendItem
        Implements IFeatureScheme

        Public Property Categories As New CategoryCollection(Of T)(Me)
        Public Property AppearsInLegend As Boolean Implements IFeatureScheme.AppearsInLegend
        Public Property EditorSettings As New FeatureEditorSettings

        Public Property SchemeLegendText As String Implements IFeatureScheme.LegendText
            Get
                Return LegendText
            End Get
            Set(value As String)
                LegendText = value
            End Set
        End Property

        Public ReadOnly Property NumCategories As Integer Implements IFeatureScheme.NumCategories
            Get
                Return Categories.Count
            End Get
        End Property

        Public Function GetCategories() As IList(Of IFeatureCategory) Implements IFeatureScheme.GetCategories
            Return Categories.Cast(Of IFeatureCategory).ToList
        End Function

        Public Sub AddCategory(category As IFeatureCategory) Implements IFeatureScheme.AddCategory
            Categories.Add(CType(category, T))
        End Sub

        Public Sub ClearCategories() Implements IFeatureScheme.ClearCategories
            Categories.Clear()
        End Sub

        ''' <summary>
        ''' This and the three methods below have empty bodies in this stub, unlike DotSpatial,
        ''' where they hold back and later release the scheme's change notifications; here only
        ''' RemoveRange on Categories and SetScheme raise a change.
        ''' </summary>
        Public Sub SuspendEvents()
        End Sub

        Public Sub ResumeEvents()
        End Sub

        Public Sub SuspendChangeEvent()
        End Sub

        Public Sub ResumeChangeEvent()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim c = CType(MemberwiseClone(), FeatureScheme(Of T))
            c.Categories = New CategoryCollection(Of T)(c)
            c.Categories.AddRange(Categories)
            Return c
        End Function
    End Class

    Public Class PointScheme
        Inherits FeatureScheme(Of PointCategory)
    End Class

    Public Class LineScheme
        Inherits FeatureScheme(Of LineCategory)
    End Class

    Public Class PolygonScheme
        Inherits FeatureScheme(Of PolygonCategory)
    End Class

    ' ---------------------------------------------------------------- selection

    Public Interface ISelection
        ReadOnly Property Count As Integer
        Function ToFeatureList() As List(Of IFeature)
        Function ToFeatureSet() As FeatureSet
    End Interface

    ''' <summary>Selected features of a layer as row indices.</summary>
    Public Class IndexSelection
        Inherits SortedSet(Of Integer)
        Implements ISelection

        Private ReadOnly _layer As FeatureLayer

        Friend Sub New(layer As FeatureLayer)
            _layer = layer
        End Sub

        Private ReadOnly Property SelectionCount As Integer Implements ISelection.Count
            Get
                Return Count
            End Get
        End Property

        Public Function ToFeatureList() As List(Of IFeature) Implements ISelection.ToFeatureList
            Return Me.Where(Function(i) i < _layer.DataSet.Features.Count).Select(Function(i) _layer.DataSet.Features(i)).ToList
        End Function

        Public Function ToFeatureSet() As FeatureSet Implements ISelection.ToFeatureSet
            Dim fs As New FeatureSet(_layer.DataSet.FeatureType)
            fs.DataTable = _layer.DataSet.DataTable.Clone
            For Each f In ToFeatureList()
                fs.Features.Add(New Feature(f.Geometry.Copy) With {.DataRow = f.DataRow})
            Next
            fs.Projection = _layer.DataSet.Projection
            Return fs
        End Function
    End Class

    ' ---------------------------------------------------------------- feature layers

    Public Interface IFeatureLayer
        Inherits ILayer
        Shadows ReadOnly Property DataSet As IFeatureSet
    End Interface

    ''' <summary>A vector layer: features, categories, selection and labels.</summary>
    Public MustInherit Class FeatureLayer
        Inherits Layer
        Implements IFeatureLayer

        Private ReadOnly _hidden As New HashSet(Of IFeature)

        Protected Sub New(fs As IFeatureSet)
            DataSet = fs
            Selection = New IndexSelection(Me)
            LegendType = LegendType.Layer
        End Sub

        Public Event SelectionChanged As EventHandler

        Public Shadows Property DataSet As IFeatureSet Implements IFeatureLayer.DataSet
            Get
                Return CType(MyBase.DataSet, IFeatureSet)
            End Get
            Set(value As IFeatureSet)
                MyBase.DataSet = value
            End Set
        End Property

        Public ReadOnly Property FeatureSet As IFeatureSet
            Get
                Return DataSet
            End Get
        End Property

        Public Property Selection As IndexSelection
        Public Property ShowLabels As Boolean
        Public Property LabelLayer As ILabelLayer
        Public Property Symbology As IFeatureScheme
            Get
                Return GetScheme()
            End Get
            Set(value As IFeatureScheme)
                SetScheme(value)
            End Set
        End Property
        Protected MustOverride Function GetScheme() As IFeatureScheme
        Protected MustOverride Sub SetScheme(value As IFeatureScheme)

        Public Property Symbolizer As IFeatureSymbolizer
            Get
                Dim cats = Symbology.GetCategories
                Return If(cats.Count > 0, cats(0).Symbolizer, Nothing)
            End Get
            Set(value As IFeatureSymbolizer)
                Dim cats = Symbology.GetCategories
                If cats.Count > 0 Then cats(0).Symbolizer = value
            End Set
        End Property

        Public Property SelectionSymbolizer As IFeatureSymbolizer
            Get
                Dim cats = Symbology.GetCategories
                Return If(cats.Count > 0, cats(0).SelectionSymbolizer, Nothing)
            End Get
            Set(value As IFeatureSymbolizer)
                Dim cats = Symbology.GetCategories
                If cats.Count > 0 Then cats(0).SelectionSymbolizer = value
            End Set
        End Property

        Friend Sub OnSelectionChanged()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub SelectByAttribute(filterExpression As String)
            SelectByAttribute(filterExpression, ModifySelectionMode.Replace)
        End Sub

        Public Sub SelectByAttribute(filterExpression As String, mode As ModifySelectionMode)
            ModifySelection(DataSet.SelectIndexByAttribute(filterExpression), mode)
        End Sub

        ''' <summary>Changes the selection by a list of row indices.</summary>
        Public Sub ModifySelection(indices As IEnumerable(Of Integer), mode As ModifySelectionMode)
            Select Case mode
                Case ModifySelectionMode.Replace
                    Selection.Clear()
                    Selection.UnionWith(indices)
                Case ModifySelectionMode.Append : Selection.UnionWith(indices)
                Case ModifySelectionMode.Subtract : Selection.ExceptWith(indices)
                Case ModifySelectionMode.Intersect : Selection.IntersectWith(indices)
            End Select
            OnSelectionChanged()
        End Sub

        ''' <summary>Selects the features whose geometry meets the region; returns whether any was found.</summary>
        Public Function [Select](region As Geometry, mode As ModifySelectionMode) As Boolean
            Dim found As New List(Of Integer)
            For i = 0 To DataSet.Features.Count - 1
                Dim g = DataSet.Features(i).Geometry
                If g IsNot Nothing AndAlso Not _hidden.Contains(DataSet.Features(i)) AndAlso g.EnvelopeInternal.Intersects(region.EnvelopeInternal) AndAlso g.Intersects(region) Then found.Add(i)
            Next
            ModifySelection(found, mode)
            Return found.Count > 0
        End Function

        Public Sub UnSelectAll()
            Selection.Clear()
            OnSelectionChanged()
        End Sub

        Public Sub SelectAll()
            Selection.UnionWith(Enumerable.Range(0, DataSet.Features.Count))
            OnSelectionChanged()
        End Sub

        Public Sub ClearSelection()
            UnSelectAll()
        End Sub

        Public Sub SetVisible(feature As IFeature, visible As Boolean)
            If visible Then _hidden.Remove(feature) Else _hidden.Add(feature)
        End Sub

        Public Function IsFeatureVisible(feature As IFeature) As Boolean
            Return Not _hidden.Contains(feature)
        End Function

        ''' <summary>
        ''' Has an empty body in this stub, unlike DotSpatial, where it recomputes the per-feature
        ''' drawing states; here a feature's visibility lives only in the _hidden set that
        ''' SetVisible changes.
        ''' </summary>
        Public Sub AssignFastDrawnStates()
        End Sub

        ''' <summary>
        ''' This and ResumeChangeEvent have empty bodies in this stub, unlike DotSpatial, which
        ''' holds back the layer's change notice until the matching resume.
        ''' </summary>
        Public Sub SuspendChangeEvent()
        End Sub

        Public Sub ResumeChangeEvent()
        End Sub

        ''' <summary>The category each feature falls in (first match, else the first category), by row index.</summary>
        Public Function CategoryOfFeatures() As IFeatureCategory()
            Dim cats = Symbology.GetCategories
            Dim result(DataSet.Features.Count - 1) As IFeatureCategory
            If cats.Count = 0 Then Return result
            ' Rows that DataTable.Select returns are mapped back to feature indices through this
            ' dictionary, so a feature without a DataRow can only receive a category whose filter
            ' is empty.
            Dim rowIndex As New Dictionary(Of DataRow, Integer)
            For i = 0 To DataSet.Features.Count - 1
                If DataSet.Features(i).DataRow IsNot Nothing Then rowIndex(DataSet.Features(i).DataRow) = i
            Next
            ' Categories are walked from last to first so that an earlier match overwrites a later
            ' one, leaving each row with its first matching category. For example, with A filtered
            ' on "[POP] > 10" and B unfiltered, every row first gets B and then the rows that
            ' match A get A. A row that no filter matches stays Nothing unless some category has
            ' an empty filter.
            For Each cat In cats.Reverse
                If String.IsNullOrEmpty(cat.FilterExpression) Then
                    For i = 0 To result.Length - 1
                        result(i) = cat
                    Next
                Else
                    Try
                        For Each r In DataSet.DataTable.Select(cat.FilterExpression)
                            Dim i As Integer
                            If rowIndex.TryGetValue(r, i) Then result(i) = cat
                        Next
                    Catch ex As Exception
                        ' a filter on a field the table lacks matches nothing
                    End Try
                End If
            Next
            Return result
        End Function
    End Class

    ''' <summary>A feature layer whose scheme and symbolizer have the kinds of its features.</summary>
    Public MustInherit Class FeatureLayer(Of TScheme As {IFeatureScheme, New}, TSymbolizer As IFeatureSymbolizer)
        Inherits FeatureLayer

        Private _scheme As New TScheme

        Protected Sub New(fs As IFeatureSet, defaultCategory As IFeatureCategory)
            MyBase.New(fs)
            _scheme.AddCategory(defaultCategory)
            SetScheme(_scheme)
        End Sub

        Public Shadows Property Symbology As TScheme
            Get
                Return _scheme
            End Get
            Set(value As TScheme)
                SetScheme(value)
            End Set
        End Property

        Protected Overrides Function GetScheme() As IFeatureScheme
            Return _scheme
        End Function

        Protected Overrides Sub SetScheme(value As IFeatureScheme)
            _scheme = CType(value, TScheme)
            CType(CObj(value), LegendItem).Parent = Me
            OnItemChanged()
        End Sub

        Public Shadows Property Symbolizer As TSymbolizer
            Get
                Return CType(MyBase.Symbolizer, TSymbolizer)
            End Get
            Set(value As TSymbolizer)
                MyBase.Symbolizer = value
            End Set
        End Property
    End Class

    Public MustInherit Class PointLayer
        Inherits FeatureLayer(Of PointScheme, PointSymbolizer)
        Protected Sub New(fs As IFeatureSet)
            MyBase.New(fs, New PointCategory(Color.Red, PointShape.Ellipse, 6))
        End Sub
    End Class

    Public MustInherit Class LineLayer
        Inherits FeatureLayer(Of LineScheme, LineSymbolizer)
        Protected Sub New(fs As IFeatureSet)
            MyBase.New(fs, New LineCategory(New LineSymbolizer(Color.Blue, 1)))
        End Sub
    End Class

    Public MustInherit Class PolygonLayer
        Inherits FeatureLayer(Of PolygonScheme, PolygonSymbolizer)
        Protected Sub New(fs As IFeatureSet)
            MyBase.New(fs, New PolygonCategory(Color.LightGreen, Color.DarkGreen, 1))
        End Sub
    End Class

    ' ---------------------------------------------------------------- labels

    Public Interface ILabelSymbolizer
        Property FloatingFormat As String
    End Interface

    Public Class LabelSymbolizer
        Implements ILabelSymbolizer
        Public Property FloatingFormat As String = "" Implements ILabelSymbolizer.FloatingFormat
        Public Property PreventCollisions As Boolean
        Public Property LabelPlacementMethod As LabelPlacementMethod
        Public Property Orientation As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property OffsetX As Single
        Public Property OffsetY As Single
        Public Property UseLineOrientation As Boolean
        Public Property UseAngle As Boolean
        Public Property Angle As Double
        Public Property FontSize As Single = 8
        Public Property FontFamily As String = "Arial"
        Public Property FontStyle As FontStyle
        Public Property FontColor As Color = Color.Black
        Public Property BackColor As Color = Color.White
        Public Property BackColorEnabled As Boolean
        Public Property BorderColor As Color = Color.Black
        Public Property BorderVisible As Boolean
        Public Property HaloEnabled As Boolean
        Public Property HaloColor As Color = Color.White
    End Class

    Public Interface ILabelCategory
        Property Expression As String
        Property FilterExpression As String
        Property Name As String
        Property Symbolizer As ILabelSymbolizer
    End Interface

    Public Class LabelCategory
        Implements ILabelCategory
        Public Property Expression As String = "" Implements ILabelCategory.Expression
        Public Property FilterExpression As String Implements ILabelCategory.FilterExpression
        Public Property Name As String Implements ILabelCategory.Name
        Public Property Symbolizer As ILabelSymbolizer = New LabelSymbolizer Implements ILabelCategory.Symbolizer
    End Class

    Public Class LabelScheme
        Public Property Categories As IList(Of ILabelCategory) = New List(Of ILabelCategory) From {New LabelCategory}
    End Class

    Public Interface ILabelLayer
        Inherits ILayer
        Property Symbology As LabelScheme
        Property Symbolizer As LabelSymbolizer
        Sub CreateLabels()
    End Interface

    ' ---------------------------------------------------------------- rasters and images

    Public Class ColorCategory
        Inherits LegendItem
        Public Sub New()
        End Sub
        Public Sub New(min As Double?, max As Double?, lowColor As Color, highColor As Color)
            Minimum = min : Maximum = max : Me.LowColor = lowColor : Me.HighColor = highColor
        End Sub
        Public Property Minimum As Double?
        Public Property Maximum As Double?
        Public Property LowColor As Color
        Public Property HighColor As Color

        Public Function Contains(v As Double) As Boolean
            Return (Not Minimum.HasValue OrElse v >= Minimum.Value) AndAlso (Not Maximum.HasValue OrElse v <= Maximum.Value)
        End Function

        Public Function ColorOf(v As Double) As Color
            If Not Minimum.HasValue OrElse Not Maximum.HasValue OrElse Maximum.Value <= Minimum.Value Then Return LowColor
            Dim f = Math.Max(0, Math.Min(1, (v - Minimum.Value) / (Maximum.Value - Minimum.Value)))
            Return Color.FromArgb(CInt(LowColor.A + f * (CInt(HighColor.A) - LowColor.A)), CInt(LowColor.R + f * (CInt(HighColor.R) - LowColor.R)),
                                  CInt(LowColor.G + f * (CInt(HighColor.G) - LowColor.G)), CInt(LowColor.B + f * (CInt(HighColor.B) - LowColor.B)))
        End Function
    End Class

    Public Class ColorScheme
        Public Property Categories As New List(Of ColorCategory)
        Public Sub AddCategory(category As ColorCategory)
            Categories.Add(category)
        End Sub
        ''' <summary>
        ''' The four suspend and resume methods have empty bodies in this stub, unlike DotSpatial,
        ''' where they hold back the colour scheme's change events.
        ''' </summary>
        Public Sub SuspendEvents()
        End Sub
        Public Sub ResumeEvents()
        End Sub
        Public Sub SuspendChangeEvent()
        End Sub
        Public Sub ResumeChangeEvent()
        End Sub
    End Class

    Public Class RasterSymbolizer
        Inherits LegendItem
        Public Sub New()
        End Sub
        ''' <summary>
        ''' The layer argument is ignored in this stub, unlike DotSpatial, where the symbolizer is
        ''' tied to the raster layer it draws.
        ''' </summary>
        Public Sub New(layer As IRasterLayer)
        End Sub
        Public Property Scheme As New ColorScheme
        Public Property NoDataColor As Color = Color.Transparent
    End Class

    Public Class ImageSymbolizer
        Inherits LegendItem
        Public Property Opacity As Single = 1
    End Class

    Public Interface IRasterLayer
        Inherits ILayer
    End Interface

    ''' <summary>A grid layer drawn cell by cell through its colour scheme.</summary>
    Public Class RasterLayer
        Inherits Layer
        Implements IRasterLayer

        Public Sub New(raster As IRaster)
            DataSet = raster
        End Sub

        Public Shadows Property DataSet As IRaster
            Get
                Return CType(MyBase.DataSet, IRaster)
            End Get
            Set(value As IRaster)
                MyBase.DataSet = value
            End Set
        End Property

        Public Property Symbolizer As New RasterSymbolizer

        Public ReadOnly Property Minimum As Double
            Get
                Return DataSet.Minimum
            End Get
        End Property

        Public ReadOnly Property Maximum As Double
            Get
                Return DataSet.Maximum
            End Get
        End Property

        Public ReadOnly Property Filename As String
            Get
                Return DataSet.Filename
            End Get
        End Property

        ''' <summary>Picture of the grid, one pixel a cell.</summary>
        Public Property Bitmap As Bitmap

        Public Sub WriteBitmap()
            Dim r = DataSet
            Dim bmp As New Bitmap(Math.Max(1, r.NumColumns), Math.Max(1, r.NumRows))
            Dim min = r.Minimum, max = r.Maximum
            For row = 0 To r.NumRows - 1
                For col = 0 To r.NumColumns - 1
                    Dim v = r.Value(row, col)
                    Dim c = Symbolizer.NoDataColor
                    If v <> r.NoDataValue Then
                        Dim cat = Symbolizer.Scheme.Categories.FirstOrDefault(Function(k) k.Contains(v))
                        If cat IsNot Nothing Then
                            c = cat.ColorOf(v)
                        Else
                            Dim g = CInt(If(max > min, 255 * (v - min) / (max - min), 128))
                            c = Color.FromArgb(g, g, g)
                        End If
                    End If
                    bmp.SetPixel(col, row, c)
                Next
            Next
            Bitmap = bmp
        End Sub
    End Class

    Public Class ImageLayer
        Inherits Layer

        Public Sub New(image As IImageData)
            DataSet = image
        End Sub

        Public Shadows Property DataSet As IImageData
            Get
                Return CType(MyBase.DataSet, IImageData)
            End Get
            Set(value As IImageData)
                MyBase.DataSet = value
            End Set
        End Property

        Public Property Symbolizer As New ImageSymbolizer
    End Class

End Namespace

Namespace DotSpatial.Symbology.Forms

    ''' <summary>Editor of a layer's categories (kept plain).</summary>
    Public Class FeatureCategoryControl
        Inherits UserControl
    End Class

    ''' <summary>Property dialog of a layer: its settings in a property grid.</summary>
    Public Class LayerDialog
        Inherits Form

        ''' <summary>
        ''' The editor argument is ignored here, and the layer is shown in a PropertyGrid instead,
        ''' unlike DotSpatial's layer dialog, which hosts the category editor it is given.
        ''' </summary>
        Public Sub New(layer As ILayer, editor As FeatureCategoryControl)
            Text = "Layer Properties: " & layer.LegendText
            Dim grid As New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = layer}
            Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            Controls.Add(grid)
            Controls.Add(ok)
            AcceptButton = ok
        End Sub
    End Class

End Namespace
