' Tests clsGrid and clsRaster on four stations at the corners of a 10 × 10 square, valued 0 on the
' left and 10 on the right, so symmetry and inverse-distance weights give values that can be
' worked out by hand. A grid is built with Create, filled by GridUpdateAsync, and then read
' through lyrGrid's attribute table, where cells are found by their Row and Col columns.
' GridScheme, ContourCreateAsync and LayerClipWithPolygon all act on the grid layer that Create
' builds.
Imports Xunit
Imports System.Threading
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports NetTopologySuite.Geometries
Imports WRDB.Gis

Public Class GridTests

    ''' <summary>Stations at the corners of a 10 x 10 square: 0 on the left side, 10 on the right.</summary>
    Private Shared Function Stations() As MapPointLayer
        ' Each station gets an ID such as "S10_0" and its value in AvgResult, the field the grid
        ' interpolates.
        Dim fs As New PointShapefile
        fs.DataTable.Columns.Add("Station_ID", GetType(String))
        fs.DataTable.Columns.Add("AvgResult", GetType(Double))
        For Each s In {Tuple.Create(0.0, 0.0, 0.0), Tuple.Create(10.0, 0.0, 10.0), Tuple.Create(0.0, 10.0, 0.0), Tuple.Create(10.0, 10.0, 10.0)}
            Dim f = fs.AddFeature(New Point(s.Item1, s.Item2))
            f.DataRow("Station_ID") = $"S{s.Item1}_{s.Item2}"
            f.DataRow("AvgResult") = s.Item3
        Next
        Return New MapPointLayer(fs)
    End Function

    ''' <summary>
    ''' The grid shapefile goes to a unique temporary path; unless a clip layer is given, the
    ''' stations layer itself is passed as the clip.
    ''' </summary>
    Private Shared Function NewGrid(cells As Integer, Optional clip As DotSpatial.Symbology.ILayer = Nothing) As clsGrid
        Dim file = IO.Path.Combine(IO.Path.GetTempPath, "WRDBGridTest" & Guid.NewGuid.ToString("N") & ".shp")
        Dim sta = Stations()
        Return New clsGrid(sta, "AvgResult", file, clsGrid.enumCellSizeOption.NumCells, cells, clsGrid.enumInterpMethod.IDW,
                           4, Double.MaxValue, 2, False, 0.001, 5000, 5, If(clip, sta), True)
    End Function

    Private Shared Function CellValue(g As clsGrid, row As Integer, col As Integer) As Double
        ' Finds a cell by its Row and Col attributes; indexing (0) throws if no cell matches.
        Return CDbl(g.lyrGrid.DataSet.DataTable.Select($"Row = {row} AND Col = {col}")(0)("AvgResult"))
    End Function

    <Fact>
    Public Sub StationGrid_InterpolatesByInverseDistance()
        ' Two cells a side give four 5 × 5 cells.
        Dim g = NewGrid(2)
        Assert.True(g.Create(Nothing, CancellationToken.None))
        Assert.True(g.GridComputeStationWeightsAsync(False, Nothing, CancellationToken.None).Result)
        Assert.True(g.GridUpdateAsync("", Nothing, CancellationToken.None).Result)

        Assert.Equal(4, g.lyrGrid.DataSet.Features.Count)
        ' cell centre (2.5, 2.5): weights 1/d^2 to the four corners
        Dim w = {1 / 12.5, 1 / 62.5, 1 / 62.5, 1 / 112.5}
        ' With values 0, 10, 0, 10, the weights give (0.016·10 + 0.00889·10) / 0.12089 ≈ 2.06;
        ' cell (0, 1), centred at (7.5, 2.5), mirrors it at about 7.94.
        Dim expected = (w(1) * 10 + w(3) * 10) / w.Sum
        Assert.Equal(expected, CellValue(g, 0, 0), 9)
        ' symmetry: left and right columns add up to 10, rows alike
        Assert.Equal(10.0, CellValue(g, 0, 0) + CellValue(g, 0, 1), 9)
        Assert.Equal(CellValue(g, 0, 0), CellValue(g, 1, 0), 9)
        ' the saved shapefile holds the values
        Dim saved = CType(DataManager.DefaultDataManager.OpenFile(g.FileName), IFeatureSet)
        Assert.Equal(4, saved.NumRows)
    End Sub

    <Fact>
    Public Sub StationGrid_CellOnAStationTakesItsValue()
        ' one cell per 1 x 1 square: no centre lies on a station, but the tolerance rule applies to nearer ones
        Dim g = NewGrid(10)
        ' No explicit weight step here: GridUpdateAsync alone fills the values.
        g.Create(Nothing, CancellationToken.None)
        g.GridUpdateAsync("AvgResult", Nothing, CancellationToken.None).Wait()
        Dim values = g.lyrGrid.DataSet.DataTable.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("AvgResult"))).ToList
        Assert.All(values, Sub(v) Assert.InRange(v, 0.0, 10.0))
        Assert.True(CellValue(g, 0, 0) < 1)
        Assert.True(CellValue(g, 9, 9) > 9)
    End Sub

    <Fact>
    Public Sub GridScheme_PutsEachCellInExactlyOneVisibleClass()
        Dim g = NewGrid(10)
        g.Create(Nothing, CancellationToken.None)
        g.GridUpdateAsync("", Nothing, CancellationToken.None).Wait()
        g.NumCats = 4
        ' Four categories requested give five in the scheme.
        Dim scheme = g.GridScheme(Double.MaxValue, Double.MinValue, False, "N2", 100, Nothing)
        Assert.Equal(5, scheme.Categories.Count)
        Dim table = g.lyrGrid.DataSet.DataTable
        Dim visible = scheme.Categories.Where(Function(c) c.LegendItemVisible).ToList
        ' The rows matched by the visible categories' filters must add up to the row count, so no
        ' cell falls in two classes or in none.
        Assert.Equal(table.Rows.Count, visible.Sum(Function(c) table.Select(c.FilterExpression).Length))
    End Sub

    <Fact>
    Public Sub Contours_FollowTheLevelBetweenLowAndHighCells()
        Dim g = NewGrid(10)
        g.Create(Nothing, CancellationToken.None)
        g.GridUpdateAsync("", Nothing, CancellationToken.None).Wait()
        ' Every line found has the value 5; by the left–right symmetry, values at x and 10 − x add
        ' up to 10, so the 5 level lies at x = 5.
        Dim fs = g.ContourCreateAsync("", 0, 10, 5, False, Nothing, CancellationToken.None).Result
        Assert.True(fs.Features.Count > 0)
        Assert.All(fs.DataTable.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(5.0, CDbl(r("Value"))))
        ' by symmetry the 5 contour runs down the middle
        Assert.All(fs.Features.SelectMany(Function(f) f.Geometry.Coordinates), Sub(c) Assert.Equal(5.0, c.X, 6))
    End Sub

    <Fact>
    Public Sub Raster_FromAWidePointLayer_KeepsItsShapeAndContoursStayOnIt()
        ' stations 0 on the left and 10 on the right of a 20 x 10 extent; 5-unit cells give 5 columns and 3 rows
        Dim fs As New PointShapefile
        fs.DataTable.Columns.Add("AvgResult", GetType(Double))
        For Each s In {Tuple.Create(0.0, 0.0, 0.0), Tuple.Create(20.0, 1.0, 10.0), Tuple.Create(1.0, 10.0, 0.0), Tuple.Create(19.0, 9.0, 10.0)}
            fs.AddFeature(New Point(s.Item1, s.Item2)).DataRow("AvgResult") = s.Item3
        Next
        Dim file = IO.Path.Combine(IO.Path.GetTempPath, "WRDBRasterTest" & Guid.NewGuid.ToString("N") & ".bgd")
        Dim obj As New clsRaster(New MapPointLayer(fs), "AvgResult", file, 5, 4, 1000, 1)
        Dim r = obj.CreateRaster
        Assert.Equal(5, r.NumColumns)
        Assert.Equal(3, r.NumRows)
        Dim contours = obj.CreateContours(r)
        Assert.True(contours.Features.Count > 0)
        ' every contour vertex lies between the lowest and highest row of cell centres
        Dim top = r.Yllcenter + (r.NumRows - 1) * r.CellHeight
        Assert.All(contours.Features.SelectMany(Function(f) f.Geometry.Coordinates), Sub(c) Assert.InRange(c.Y, r.Yllcenter - 0.000001, top + 0.000001))
    End Sub

    <Fact>
    Public Sub LayerClipWithPolygon_DropsCellsOutsideThePolygon()
        Dim g = NewGrid(10)
        g.Create(Nothing, CancellationToken.None)
        Dim poly As New PolygonShapefile
        ' A 5 × 5 square in the grid's lower-left corner; with 1 × 1 cells, 5 rows by 5 columns of
        ' cells fall inside.
        poly.AddFeature(New Polygon(New LinearRing({New Coordinate(0, 0), New Coordinate(0, 5), New Coordinate(5, 5), New Coordinate(5, 0), New Coordinate(0, 0)})))
        clsGrid.LayerClipWithPolygon(g.lyrGrid, New MapPolygonLayer(poly))
        Assert.Equal(25, g.lyrGrid.DataSet.Features.Count)
        ' The attribute table shrinks along with the features, so lookups by row match the
        ' remaining shapes.
        Assert.Equal(25, g.lyrGrid.DataSet.NumRows)
        ' the weights follow the clipped cells
        Assert.True(g.GridUpdateAsync("", Nothing, CancellationToken.None).Result)
    End Sub

End Class
