' Builds a polygon grid of square cells over a station point layer or a clip layer, saves it as a
' shapefile, fills each cell with an inverse-distance-weighted value of a station field, and
' derives colour schemes and contour lines from the cell values. Create must run first: it sets
' CellSize, NumRows, NumCols, Origin and lyrGrid, and clears Weights.
' GridComputeStationWeightsAsync caches each cell's station indices and raw weights, and
' GridUpdateAsync reuses them for any field, so changing fields costs no new distance search.
' TraceContours maps cell values back to a regular array through the Row and Col columns, because
' clipping leaves gaps in feature order.
Imports System.Threading
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports NetTopologySuite.Geometries
Imports WRDB.Data

''' <summary>
''' Grid of station values interpolated by inverse distance weighting: a polygon shapefile with one square cell per
''' feature (columns Row, Col and the value field), clipped to a polygon layer, with its colour scheme and contours.
''' </summary>
Public Class clsGrid

    ''' <summary>
    ''' With NumCells, GridSize is the number of cells along the longer side of the extent; with
    ''' CellSize, GridSize is the cell width itself.
    ''' </summary>
    Public Enum enumCellSizeOption
        NumCells
        CellSize
    End Enum

    Public Enum enumInterpMethod
        IDW
    End Enum

    ''' <summary>
    ''' Feature order here is the station index stored in Weights, and its projection is given to
    ''' the grid and the contours.
    ''' </summary>
    Private ReadOnly Stations As MapPointLayer
    Private Field As String
    Public ReadOnly FileName As String
    Private ReadOnly CellSizeOption As enumCellSizeOption
    Private ReadOnly GridSize As Double
    Private ReadOnly NumPoints As Integer
    ''' <summary>
    ''' Stations farther than this from a cell centroid are ignored; a cell with none left gets
    ''' Null.
    ''' </summary>
    Private ReadOnly MaxDist As Double
    Private ReadOnly Exponent As Double
    ''' <summary>
    ''' A station within this distance of a cell centroid supplies the cell's value by itself.
    ''' </summary>
    Private ReadOnly Tolerance As Double
    Private ReadOnly MaxCells As Integer
    Private ReadOnly ClipLayer As ILayer
    ''' <summary>
    ''' When set, whole squares are kept or dropped by their centre instead of being cut to the clip
    ''' boundary.
    ''' </summary>
    Private ReadOnly SimplifyClipping As Boolean
    Public Property NumCats As Integer
    Public Property lyrGrid As MapPolygonLayer

    ''' <summary>
    ''' Set by Create and reused by TraceContours to place cell centres; row 0 and column 0 start at
    ''' Origin, the lower-left corner.
    ''' </summary>
    Private CellSize As Double
    Private NumRows As Integer
    Private NumCols As Integer
    Private Origin As Coordinate
    ''' <summary>For each cell (by feature index), the stations (by feature index) and their weights.</summary>
    Private Weights As List(Of List(Of Tuple(Of Integer, Double)))

    Public Sub New(stations As MapPointLayer, field As String, fileName As String, cellSizeOption As enumCellSizeOption, gridSize As Double,
                   interpMethod As enumInterpMethod, numPoints As Integer, maxDist As Double, exponent As Double, advanced As Boolean,
                   tolerance As Double, maxCells As Integer, numCats As Integer, clipLayer As ILayer, simplifyClipping As Boolean)
        Me.Stations = stations
        Me.Field = field
        Me.FileName = fileName
        Me.CellSizeOption = cellSizeOption
        Me.GridSize = gridSize
        ' At least 1, so Take(NumPoints) always keeps the nearest station within MaxDist.
        Me.NumPoints = Math.Max(1, numPoints)
        Me.MaxDist = maxDist
        Me.Exponent = exponent
        Me.Tolerance = tolerance
        Me.MaxCells = maxCells
        Me.NumCats = numCats
        Me.ClipLayer = clipLayer
        Me.SimplifyClipping = simplifyClipping
    End Sub

    ''' <summary>Builds the cells over the stations' extent (clipped to the clip layer's polygons) and saves the shapefile.</summary>
    Public Function Create(prog As IProgress(Of clsProgress), ct As CancellationToken) As Boolean
        prog?.Report(New clsProgress("Creating grid...", True))
        Dim ext = Stations.DataSet.Extent
        ' With a polygon clip layer the grid covers the clip area rather than the stations'
        ' extent.
        If ClipLayer IsNot Nothing AndAlso TypeOf ClipLayer Is PolygonLayer Then ext = ClipLayer.Extent
        If ext.IsEmpty Then Return False
        ' A single station gives a zero-size extent; expanding it gives the cell-size division
        ' something to work with.
        If ext.Width = 0 AndAlso ext.Height = 0 Then ext.ExpandBy(1)
        If CellSizeOption = enumCellSizeOption.NumCells Then
            ' E.g. an extent of 1000 x 400 with GridSize 50 gives CellSize 20, so 50 x 20 cells.
            CellSize = Math.Max(ext.Width, ext.Height) / Math.Max(1, GridSize)
        Else
            CellSize = GridSize
        End If
        ' the number of cells is kept under MaxCells by widening them
        While Math.Ceiling(ext.Width / CellSize) * Math.Ceiling(ext.Height / CellSize) > MaxCells
            ' With MaxCells 500, 1000 cells is too many; 10% steps give 22, 24.2, 26.62 and then
            ' 29.282, where 35 x 14 = 490 cells fits.
            CellSize *= 1.1
        End While
        ' Max(1, ...) keeps a zero width or height from giving no columns or rows; the last column
        ' and row may overrun the extent by part of a cell.
        NumCols = Math.Max(1, CInt(Math.Ceiling(ext.Width / CellSize)))
        NumRows = Math.Max(1, CInt(Math.Ceiling(ext.Height / CellSize)))
        Origin = New Coordinate(ext.MinX, ext.MinY)

        Dim clip As Geometry = Nothing
        If ClipLayer IsNot Nothing AndAlso TypeOf ClipLayer Is PolygonLayer Then
            Dim polys = CType(ClipLayer, PolygonLayer).DataSet.Features.Select(Function(f) f.Geometry).ToList
            ' The polygons are unioned once so each cell is tested against one geometry; a clip
            ' layer with no features leaves the grid unclipped.
            If polys.Count > 0 Then clip = NetTopologySuite.Operation.Union.CascadedPolygonUnion.Union(polys)
        End If

        Dim fs As New PolygonShapefile
        fs.DataTable.Columns.Add("Row", GetType(Integer))
        fs.DataTable.Columns.Add("Col", GetType(Integer))
        fs.DataTable.Columns.Add(Field, GetType(Double))
        Dim gf = NetTopologySuite.NtsGeometryServices.Instance.CreateGeometryFactory
        For r = 0 To NumRows - 1
            ' Cancellation throws out of Create before anything is saved.
            ct.ThrowIfCancellationRequested()
            For c = 0 To NumCols - 1
                Dim x = Origin.X + c * CellSize, y = Origin.Y + r * CellSize
                ' The ring repeats its first corner to close it.
                Dim cell As Geometry = gf.CreatePolygon({New Coordinate(x, y), New Coordinate(x, y + CellSize), New Coordinate(x + CellSize, y + CellSize), New Coordinate(x + CellSize, y), New Coordinate(x, y)})
                If clip IsNot Nothing Then
                    If SimplifyClipping Then
                        ' E.g. a cell half outside the boundary stays whole if its centre is
                        ' inside.
                        If Not clip.Contains(cell.Centroid) Then Continue For
                    Else
                        If Not clip.Intersects(cell) Then Continue For
                        cell = cell.Intersection(clip)
                        ' Intersection can yield points or lines where a cell only touches the
                        ' boundary; only areal results become cells.
                        If cell.IsEmpty OrElse Not (TypeOf cell Is Polygon OrElse TypeOf cell Is MultiPolygon) Then Continue For
                    End If
                End If
                Dim f = fs.AddFeature(cell)
                ' Row and Col let TraceContours put each surviving cell back in its place in the
                ' regular array.
                f.DataRow("Row") = r
                f.DataRow("Col") = c
            Next
        Next
        fs.Projection = Stations.DataSet.Projection
        fs.SaveAs(FileName, True)
        lyrGrid = New MapPolygonLayer(fs)
        ' Feature indices have changed, so cached weights are dropped and recomputed on the next
        ' update.
        Weights = Nothing
        prog?.Report(New clsProgress())
        ' False when clipping removed every cell.
        Return fs.Features.Count > 0
    End Function

    ''' <summary>Finds for each cell its nearest stations (up to NumPoints within MaxDist) and their 1/d^Exponent weights.</summary>
    Public Async Function GridComputeStationWeightsAsync(recalc As Boolean, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)
        ' Cached weights are reused unless recalc is set or the cell count no longer matches.
        If Weights IsNot Nothing AndAlso Not recalc AndAlso lyrGrid IsNot Nothing AndAlso Weights.Count = lyrGrid.DataSet.Features.Count Then Return True
        If lyrGrid Is Nothing Then Return False
        prog?.Report(New clsProgress("Computing station weights...", True))
        ' For a clipped cell this is the centroid of the clipped piece, not of the full square.
        Dim cells = lyrGrid.DataSet.Features.Select(Function(f) f.Geometry.Centroid.Coordinate).ToList
        Dim pts = Stations.DataSet.Features.Select(Function(f) f.Geometry.Coordinate).ToList
        ' Coordinates are copied into lists first so the loop runs on the thread pool without
        ' touching the layers.
        Weights = Await Task.Run(Function()
                                     Dim result As New List(Of List(Of Tuple(Of Integer, Double)))
                                     For Each c In cells
                                         ct.ThrowIfCancellationRequested()
                                         ' E.g. stations at distances 3, 5, 8 and 12 with MaxDist
                                         ' 10 and NumPoints 2 keep 3 and 5.
                                         Dim near = pts.Select(Function(p, i) Tuple.Create(i, p.Distance(c))).Where(Function(t) t.Item2 <= MaxDist).OrderBy(Function(t) t.Item2).Take(NumPoints).ToList
                                         Dim w As New List(Of Tuple(Of Integer, Double))
                                         ' The list is sorted, so the first match is the nearest
                                         ' station within Tolerance.
                                         Dim exact = near.FirstOrDefault(Function(t) t.Item2 <= Tolerance)
                                         If exact IsNot Nothing Then
                                             w.Add(Tuple.Create(exact.Item1, 1.0))
                                         Else
                                             For Each t In near
                                                 ' Raw weights, e.g. distances 2 and 4 with exponent
                                                 ' 2 give 0.25 and 0.0625; GridUpdateAsync divides by
                                                 ' their sum.
                                                 w.Add(Tuple.Create(t.Item1, 1 / t.Item2 ^ Exponent))
                                             Next
                                         End If
                                         ' An empty list, when no station is within MaxDist, makes
                                         ' the cell Null.
                                         result.Add(w)
                                     Next
                                     Return result
                                 End Function, ct)
        prog?.Report(New clsProgress())
        Return True
    End Function

    ''' <summary>Puts the interpolated value of a station field ("" = the last one) in each cell and saves the grid.</summary>
    Public Async Function GridUpdateAsync(fieldName As String, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)
        ' An empty name keeps the current field, which CellValues and GridScheme also read.
        If fieldName <> "" Then Field = fieldName
        ' Weights are computed only when none are cached, as after Create.
        If Weights Is Nothing AndAlso Not Await GridComputeStationWeightsAsync(False, prog, ct) Then Return False
        prog?.Report(New clsProgress("Updating grid...", True))
        Dim staTable = Stations.DataSet
        If Not staTable.DataTable.Columns.Contains(Field) Then Return False
        ' Missing rows or null values become NaN, indexed in the same station order as Weights.
        Dim values = staTable.Features.Select(Function(f) If(f.DataRow Is Nothing OrElse IsDBNull(f.DataRow(Field)), Double.NaN, CDbl(f.DataRow(Field)))).ToList
        Dim grid = lyrGrid.DataSet
        ' Each field gets its own column, so several fields can be stored in one grid.
        If Not grid.DataTable.Columns.Contains(Field) Then grid.DataTable.Columns.Add(Field, GetType(Double))
        For i = 0 To grid.Features.Count - 1
            ct.ThrowIfCancellationRequested()
            Dim sum = 0.0, total = 0.0
            For Each w In Weights(i)
                ' The sum skips stations without a value, so they drop out instead of counting as
                ' zero; e.g. weights 0.25 and 0.0625 with values 10 and 20 give 3.75 / 0.3125 =
                ' 12.
                If Not Double.IsNaN(values(w.Item1)) Then sum += w.Item2 * values(w.Item1) : total += w.Item2
            Next
            ' A cell whose stations all lack values gets DBNull.
            grid.Features(i).DataRow(Field) = If(total > 0, CObj(sum / total), DBNull.Value)
        Next
        Await Task.Run(Sub() grid.SaveAs(FileName, True), ct)
        prog?.Report(New clsProgress())
        Return True
    End Function

    ''' <summary>Values of the current field in the cells (NaN where empty).</summary>
    Private Function CellValues() As List(Of Double)
        Dim t = lyrGrid.DataSet.DataTable
        ' Empty until GridUpdateAsync has added the field's column.
        If Not t.Columns.Contains(Field) Then Return New List(Of Double)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) If(IsDBNull(r(Field)), Double.NaN, CDbl(r(Field)))).ToList
    End Function

    ''' <summary>
    ''' NumCats equal classes between min and max (from the cells when min > max; in log space when isLog), coloured
    ''' along the gradient of colors(1)..colors(4), at the opacity given in percent.
    ''' </summary>
    Public Function GridScheme(min As Double, max As Double, isLog As Boolean, fmt As String, opacity As Integer, colors As Color()) As PolygonScheme
        ' Gradient reads only colors(1) to colors(4); index 0 is not used, so supplied arrays need
        ' five entries.
        If colors Is Nothing Then colors = {Color.LightGray, Color.Blue, Color.Green, Color.Yellow, Color.Red}
        ' Passing min greater than max asks for the range of the cell values.
        If min > max Then
            Dim v = CellValues.Where(Function(d) Not Double.IsNaN(d)).ToList
            If v.Count = 0 Then Return New PolygonScheme
            min = v.Min : max = v.Max
        End If
        ' Log classes need a positive minimum; otherwise the classes are linear.
        If isLog AndAlso min <= 0 Then isLog = False
        Dim n = Math.Max(1, NumCats)
        Dim lo = If(isLog, Math.Log10(min), min), hi = If(isLog, Math.Log10(max), max)
        Dim scheme As New PolygonScheme
        Dim inv = Globalization.CultureInfo.InvariantCulture
        For i = 0 To n - 1
            ' E.g. lo 0, hi 100 and n 4 give 0-25, 25-50, 50-75 and 75-100; in log, min 1, max
            ' 1000 and n 3 give 1-10, 10-100 and 100-1000.
            Dim a = lo + (hi - lo) * i / n, b = lo + (hi - lo) * (i + 1) / n
            If isLog Then a = 10 ^ a : b = 10 ^ b
            Dim clr = Gradient(colors, If(n = 1, 0, i / (n - 1)))
            clr = WithOpacity(clr, opacity)
            Dim cat As New PolygonCategory(clr, clr, 0) With {.LegendText = $"{a.ToString(fmt)} - {b.ToString(fmt)}"}
            ' The last class is open above and the first, set next, is open below, so values
            ' outside min..max still get a colour; one class takes every non-null cell. "R" with
            ' the invariant culture keeps the filter's decimal point in any locale.
            cat.FilterExpression = If(i = n - 1, $"[{Field}] >= {a.ToString("R", inv)}", $"[{Field}] >= {a.ToString("R", inv)} AND [{Field}] < {b.ToString("R", inv)}")
            If i = 0 Then cat.FilterExpression = $"[{Field}] < {b.ToString("R", inv)}"
            If n = 1 Then cat.FilterExpression = $"[{Field}] IS NOT NULL"
            scheme.AddCategory(cat)
        Next
        ' Null cells are drawn transparent and left out of the legend.
        Dim nullCat As New PolygonCategory(Color.Transparent, Color.Transparent, 0) With {.FilterExpression = $"[{Field}] IS NULL", .LegendText = "<Null>", .LegendItemVisible = False}
        nullCat.Symbolizer.IsVisible = False
        scheme.AddCategory(nullCat)
        Return scheme
    End Function

    ''' <summary>The colour at the opacity given in percent.</summary>
    Private Shared Function WithOpacity(c As Color, opacity As Double) As Color
        ' Opacity is a percent clamped to 0..100; e.g. 50 gives 127.5, which CInt rounds to an
        ' alpha of 128.
        Return Color.FromArgb(CInt(255 * Math.Max(0, Math.Min(100, opacity)) / 100), c)
    End Function

    Private Shared Function Gradient(colors As Color(), f As Double) As Color
        ' f is spread over three segments, colors(1)-(2), (2)-(3) and (3)-(4); e.g. 0.5 gives pos
        ' 1.5, halfway between colors(2) and colors(3).
        Dim pos = Math.Max(0, Math.Min(1, f)) * 3
        ' Capping k at 2 makes f = 1 land at the end of the last segment instead of past the
        ' array.
        Dim k = Math.Min(2, CInt(Math.Floor(pos)))
        Dim c1 = colors(1 + k), c2 = colors(2 + k), t = pos - k
        Return Color.FromArgb(CInt(c1.R + t * (CInt(c2.R) - c1.R)), CInt(c1.G + t * (CInt(c2.G) - c1.G)), CInt(c1.B + t * (CInt(c2.B) - c1.B)))
    End Function

    ''' <summary>Contour lines of a field every interval between min and max, traced over the cell centres (Conrec).</summary>
    Public Async Function ContourCreateAsync(fieldName As String, min As Double, max As Double, interval As Double, smoothing As Boolean,
                                             prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of FeatureSet)
        If fieldName <> "" Then Field = fieldName
        prog?.Report(New clsProgress("Computing contours...", True))
        ' Tracing runs on the thread pool.
        Dim fs = Await Task.Run(Function() TraceContours(min, max, interval, ct), ct)
        prog?.Report(New clsProgress())
        Return fs
    End Function

    Private Function TraceContours(min As Double, max As Double, interval As Double, ct As CancellationToken) As FeatureSet
        Dim fs As New FeatureSet(FeatureType.Line)
        fs.DataTable.Columns.Add("Value", GetType(Double))
        ' A non-positive interval or an inverted range gives an empty line set.
        If interval <= 0 OrElse max < min Then Return fs
        ' regular array of the cell values (rows and columns the grid was built with; empty cells lie below every level)
        Dim d(NumCols - 1, NumRows - 1) As Double
        For i = 0 To NumCols - 1
            For j = 0 To NumRows - 1
                ' Cells with no feature or no value lie below every level, so lines close around
                ' the data.
                d(i, j) = Double.MinValue
            Next
        Next
        Dim vals = CellValues()
        For k = 0 To lyrGrid.DataSet.Features.Count - 1
            Dim row = lyrGrid.DataSet.Features(k).DataRow
            If Not Double.IsNaN(vals(k)) Then d(CInt(row("Col")), CInt(row("Row"))) = vals(k)
        Next
        ' Centres of cells, ascending from Origin, matching d indexed by (column, row).
        Dim x = Enumerable.Range(0, NumCols).Select(Function(i) Origin.X + (i + 0.5) * CellSize).ToArray
        Dim y = Enumerable.Range(0, NumRows).Select(Function(j) Origin.Y + (j + 0.5) * CellSize).ToArray
        Dim levels As New List(Of Double)
        ' The first level is the first multiple of interval at or above min; e.g. min 3.2 and
        ' interval 2 give 4, 6, 8 up to max, at most 1000 levels.
        Dim z = Math.Ceiling(min / interval) * interval
        While z <= max AndAlso levels.Count < 1000
            levels.Add(z)
            z += interval
        End While
        ' Tracing needs at least two columns and two rows.
        If levels.Count = 0 OrElse NumCols < 2 OrElse NumRows < 2 Then Return fs
        Dim segments As New Dictionary(Of Double, List(Of Geometry))
        Dim gf = NetTopologySuite.NtsGeometryServices.Instance.CreateGeometryFactory
        Conrec.Contour(d, x, y, levels.ToArray,
                       Sub(x1, y1, x2, y2, level)
                           ' Each callback gives one segment, grouped by its level.
                           If Not segments.ContainsKey(level) Then segments(level) = New List(Of Geometry)
                           segments(level).Add(gf.CreateLineString({New Coordinate(x1, y1), New Coordinate(x2, y2)}))
                       End Sub)
        For Each kv In segments
            ct.ThrowIfCancellationRequested()
            ' Segments of one level that share endpoints are joined, and each merged line becomes
            ' one feature carrying its level in Value.
            Dim merger As New NetTopologySuite.Operation.Linemerge.LineMerger
            merger.Add(kv.Value)
            For Each ln As Geometry In merger.GetMergedLineStrings
                Dim f = fs.AddFeature(ln)
                f.DataRow("Value") = kv.Key
            Next
        Next
        fs.Projection = Stations.DataSet.Projection
        Return fs
    End Function

    ''' <summary>Contour lines of the colour and width given, at the opacity given in percent.</summary>
    Public Function ContourScheme(color As Color, width As Double, opacity As Double) As LineScheme
        Dim scheme As New LineScheme
        ' Width is at least 1.
        scheme.AddCategory(New LineCategory(New LineSymbolizer(WithOpacity(color, opacity), Math.Max(1, width))) With {.LegendText = "Contours"})
        Return scheme
    End Function

    ''' <summary>Contour labels in labelColor at the opacity given in percent, haloed in the line colour, of the size set in the options.</summary>
    Public Function ContourLabelScheme(labelColor As Color, color As Color, opacity As Double) As ILabelSymbolizer
        ' The halo uses the line colour at its own alpha, without the opacity, and the font size
        ' is at least 1.
        Return New LabelSymbolizer With {.FontColor = WithOpacity(labelColor, opacity), .HaloEnabled = True, .HaloColor = color, .FontSize = CSng(Math.Max(1, ApplicationSettings.GisContourLabelSize)),
                                         .LabelPlacementMethod = LabelPlacementMethod.InteriorPoint, .PreventCollisions = True}
    End Function

    ''' <summary>Removes from a grid layer the cells whose centre lies outside the polygons of another layer, and saves it.</summary>
    Public Shared Sub LayerClipWithPolygon(gridLayer As Layer, polyLayer As FeatureLayer)
        Dim grid = TryCast(gridLayer, FeatureLayer)
        If grid Is Nothing OrElse polyLayer Is Nothing Then Return
        Dim polys = polyLayer.DataSet.Features.Select(Function(f) f.Geometry).ToList
        If polys.Count = 0 Then Return
        Dim clip = NetTopologySuite.Operation.Union.CascadedPolygonUnion.Union(polys)
        ' Removing from the end keeps the indices of the features not yet tested valid.
        For i = grid.DataSet.Features.Count - 1 To 0 Step -1
            If Not clip.Contains(grid.DataSet.Features(i).Geometry.Centroid) Then grid.DataSet.Features.RemoveAt(i)
        Next
        ' The selection is cleared because feature indices have shifted.
        grid.Selection.Clear()
        grid.DataSet.Save()
    End Sub

End Class
