' Interpolates a feature layer's attribute onto a grid, and also derives contour lines, clipped
' grids and a colour scheme from grids. CreateRaster builds the empty grid. ComputeWeights then
' finds, for each cell holding data, up to NumClosestPoints nearby features and their normalized
' inverse-distance weights. UpdateGrid turns those weights and the field values into cell values.
' The per-cell weights in lstNeighbors are the state these steps share, so UpdateGrid and the
' instance ClipWithPolygon both need CreateRaster to have run first. The shared methods work on
' whatever raster layer they are given and report failures through frmError.
Imports DotSpatial.Analysis
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports NetTopologySuite.Geometries
Imports WRDB.Controls
Imports WRDB.Data

Public Class clsRaster

    ''' <summary>
    ''' Grid built by CreateRaster and used by the instance ClipWithPolygon and UpdateGrid; it is
    ''' Nothing until CreateRaster runs.
    ''' </summary>
    Private raster As Raster = Nothing
    Private ReadOnly lyrFeature As FeatureLayer = Nothing
    ''' <summary>
    ''' The constructor replaces these defaults. CellSize is the target cell edge in map units, and
    ''' MaxDistance is the smallest search radius used for neighbours.
    ''' </summary>
    Private ReadOnly CellSize As Double = 50
    Private ReadOnly NumClosestPoints As Integer = 5
    Private ReadOnly MaxDistance As Double = 500
    Private ReadOnly IDWExponent As Integer = 1
    Private ReadOnly RasterName = ""
    Private ReadOnly FieldName = ""
    ''' <summary>
    ''' Indexed (column, row), the reverse of raster.Value. Each entry lists (index into
    ''' lyrFeature.DataSet.Features, normalized weight) for one cell, and stays Nothing for cells
    ''' skipped as NoData.
    ''' </summary>
    Private lstNeighbors(,) As List(Of Tuple(Of Integer, Double))

    Public Enum enumWContourInterpolation
        IDW
        Cressman
    End Enum

    ''' <summary>
    ''' Only stores settings; no grid exists until CreateRaster is called.
    ''' </summary>
    Public Sub New(lyrFeature As FeatureLayer, FieldName As String, RasterFileName As String, CellSize As Double, NumClosestPoints As Integer, MaxDistance As Double, IDWExponent As Integer)
        Me.lyrFeature = lyrFeature
        Me.FieldName = FieldName
        RasterName = RasterFileName
        Me.CellSize = CellSize
        Me.NumClosestPoints = NumClosestPoints
        Me.MaxDistance = MaxDistance
        Me.IDWExponent = IDWExponent
    End Sub

    Friend Shared Sub ClipWithPolygon(lyrRaster As RasterLayer, lyrPoly As FeatureLayer)
        Try
            Dim raster = lyrRaster.DataSet
            ' Rows run in parallel, and each task writes only cells of its own row. A cell keeps
            ' its value only if it holds data and its centre lies inside at least one feature, so
            ' cost grows with rows × columns × features.
            Parallel.For(0, raster.NumRows, Sub(r)
                                                For c = 0 To raster.NumColumns - 1
                                                    ' Row 0 is the top row, hence NumRows - r - 1: with
                                                    ' 10 rows, r = 0 gives Yllcenter + 9 × CellHeight.
                                                    Dim Pixel As New Point(raster.Xllcenter + c * raster.CellWidth, raster.Yllcenter + (raster.NumRows - r - 1) * raster.CellHeight)
                                                    Dim ValueAssigned = False
                                                    For Each f In lyrPoly.DataSet.Features
                                                        ' Every geometry is cast to Polygon; a feature of
                                                        ' another geometry type throws into the Catch below,
                                                        ' and the partly cleared grid is left unsaved.
                                                        If raster.Value(r, c) <> raster.NoDataValue AndAlso CType(f.Geometry, Polygon).Contains(Pixel) Then
                                                            ValueAssigned = True
                                                            Exit For
                                                        End If
                                                    Next
                                                    If Not ValueAssigned Then
                                                        raster.Value(r, c) = raster.NoDataValue
                                                    End If
                                                Next
                                            End Sub)
            ' Writes the clipped values back to the raster's file.
            raster.Save()
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        Finally
            ' Runs whether or not clipping failed.
            modCommon.WriteProgress(GISForm)
        End Try
    End Sub

    ''' <summary>
    ''' Sets every cell of the CreateRaster grid whose centre falls outside Poly to NoDataValue.
    ''' Unlike the shared overload, it leaves saving to the caller.
    ''' </summary>
    Friend Sub ClipWithPolygon(Poly As Polygon)
        Parallel.For(0, raster.NumRows, Sub(r)
                                            For c = 0 To raster.NumColumns - 1
                                                Dim Pixel As New Point(raster.Xllcenter + c * raster.CellWidth, raster.Yllcenter + (raster.NumRows - r - 1) * raster.CellHeight)
                                                If raster.Value(r, c) <> raster.NoDataValue AndAlso Not Poly.Contains(Pixel) Then
                                                    raster.Value(r, c) = raster.NoDataValue
                                                End If
                                            Next
                                        End Sub)
    End Sub

    ''' <summary>
    ''' Fills lstNeighbors once per grid, so that UpdateGrid can recompute cell values from field
    ''' values without repeating the distance search.
    ''' </summary>
    Private Sub ComputeWeights()
        If lyrFeature.DataSet.NumRows = 0 Then Exit Sub
        ReDim lstNeighbors(raster.NumColumns - 1, raster.NumRows - 1)
        Dim n = 0
        Dim maxBuffer As Double = 0
        Dim lstCoords As New List(Of Coordinate)
        For Each feat In lyrFeature.DataSet.Features
            ' Point layers use the point itself; other layers use the centroid and raise maxBuffer
            ' to at least MaxDistance and the largest envelope side seen so far.
            If TypeOf lyrFeature Is MapPointLayer Then lstCoords.Add(feat.Geometry.Coordinates(0)) Else lstCoords.Add(feat.Geometry.Centroid.Coordinates(0)) : maxBuffer = Math.Max(maxBuffer, Math.Max(MaxDistance, Math.Max(feat.Geometry.EnvelopeInternal.Height, feat.Geometry.EnvelopeInternal.Width)))
        Next
        ' A point layer never raises maxBuffer, so its search radius is exactly MaxDistance.
        If maxBuffer = 0 Then maxBuffer = MaxDistance
        Dim sw As New Stopwatch
        sw.Start()
        modCommon.WriteProgress(GISForm, "Creating raster...")
        ' Each parallel task writes only the lstNeighbors entries of its own row.
        Parallel.For(0, raster.NumRows, Sub(r_loop)
                                            n += 1
                                            For c_loop = 0 To raster.NumColumns - 1
                                                ' A cell already holding NoDataValue gets no
                                                ' neighbour list, which UpdateGrid turns back into
                                                ' NoDataValue.
                                                If raster.Value(r_loop, c_loop) <> raster.NoDataValue Then
                                                    Dim X As Double = raster.Xllcenter + c_loop * raster.CellWidth
                                                    Dim Y As Double = raster.Yllcenter + (raster.NumRows - 1 - r_loop) * raster.CellHeight
                                                    Dim Pt As Coordinate = New Coordinate(X, Y)
                                                    ' Keyed by distance, so the loop below runs from
                                                    ' nearest to farthest; of two features at exactly
                                                    ' the same distance from the cell, only the first is
                                                    ' kept.
                                                    Dim sort As New SortedDictionary(Of Double, Integer)
                                                    For i = 0 To lstCoords.Count - 1
                                                        ' The first NumClosestPoints features enter
                                                        ' regardless of distance; later ones only if inside
                                                        ' maxBuffer. A distance already present is skipped.
                                                        If sort.Count < NumClosestPoints Then
                                                            If Not sort.ContainsKey(Pt.Distance(lstCoords(i))) Then sort.Add(Pt.Distance(lstCoords(i)), i)
                                                        Else
                                                            ' The cheap per-axis box test runs before the
                                                            ' Euclidean distance is computed.
                                                            If Math.Abs(lstCoords(i).X - X) <= maxBuffer AndAlso Math.Abs(lstCoords(i).Y - Y) <= maxBuffer AndAlso Pt.Distance(lstCoords(i)) < maxBuffer AndAlso Not sort.ContainsKey(Pt.Distance(lstCoords(i))) Then
                                                                sort.Add(Pt.Distance(lstCoords(i)), i)
                                                            End If
                                                        End If
                                                    Next
                                                    lstNeighbors(c_loop, r_loop) = New List(Of Tuple(Of Integer, Double))
                                                    With lstNeighbors(c_loop, r_loop)
                                                        Dim total As Double = 0
                                                        For Each item In sort
                                                            ' Only distances under maxBuffer count, even for the
                                                            ' first NumClosestPoints admitted above, so a cell
                                                            ' with no feature in range gets an empty list.
                                                            ' Weight is 1/d^IDWExponent: with exponent 1,
                                                            ' distances 100 and 300 give 0.01 and 0.00333,
                                                            ' normalized below to 0.75 and 0.25.
                                                            If .Count < NumClosestPoints AndAlso item.Key < maxBuffer Then
                                                                Dim weight = 1 / (item.Key ^ IDWExponent)
                                                                total += weight
                                                                .Add(Tuple.Create(item.Value, weight))
                                                                If .Count = NumClosestPoints Then Exit For
                                                            End If
                                                        Next
                                                        ' Dividing by the total makes the weights sum to 1,
                                                        ' so UpdateGrid yields a weighted mean rather than a
                                                        ' plain sum.
                                                        If total > 0 Then
                                                            For z = 0 To .Count - 1
                                                                .Item(z) = Tuple.Create(.Item(z).Item1, .Item(z).Item2 / total)
                                                            Next
                                                        End If
                                                    End With
                                                End If
                                            Next
                                        End Sub)
        modCommon.WriteProgress(GISForm)
    End Sub


    ''' <summary>
    ''' Traces contour lines at whole-number levels across the given raster, which shadows the
    ''' field. Returns them as a line FeatureSet, with each line's level in its Value column.
    ''' </summary>
    Public Function CreateContours(raster As Raster) As FeatureSet
        Dim raster_ = raster
        modCommon.WriteProgress(GISForm, "Computing contours...")
        Dim MyData(raster_.NumRows - 1, raster_.NumColumns - 1) As Double
        Dim XLocation(raster_.NumColumns - 1) As Double
        Dim YLocation(raster_.NumRows - 1) As Double

        For i = 0 To raster_.NumRows - 1
            YLocation(i) = raster_.Extent.MinY + (i + 0.5) * raster_.CellHeight
        Next
        For i = 0 To raster.NumColumns - 1
            XLocation(i) = raster_.Extent.MinX + (i + 0.5) * raster_.CellWidth
        Next
        For r = 0 To raster_.NumRows - 1
            For c = 0 To raster.NumColumns - 1
                MyData(r, c) = raster_.Value(r, c)
            Next c
        Next r
        ' Levels step up by 1 from CInt(Minimum + 1), and CInt rounds to nearest. For Minimum 2.3
        ' and Maximum 7.8: CInt(3.3) = 3, and the upper bound is 8 - 3 + 1 = 6, so there are seven
        ' levels, 3 to 9; levels above the data yield no segments.
        Dim ContourLevels(CInt(raster_.Maximum) - CInt(raster_.Minimum + 1) + 1) As Double
        For i = 0 To ContourLevels.Count - 1
            ContourLevels(i) = CInt(raster_.Minimum + 1) + i
        Next
        ' Conrec traces segments over MyData(row, col), with YLocation for the rows and XLocation
        ' for the columns; the segments of each level are joined into lines.
        Dim Segments As New Dictionary(Of Double, List(Of Geometry))
        Conrec.Contour(MyData, YLocation, XLocation, ContourLevels,
                       Sub(y1, x1, y2, x2, z)
                           If Not Segments.ContainsKey(z) Then Segments(z) = New List(Of Geometry)
                           Segments(z).Add(New LineString({New Coordinate(x1, y1), New Coordinate(x2, y2)}))
                       End Sub)
        Dim ContourLineList As New List(Of Tuple(Of Double, Coordinate()))
        For Each kv In Segments
            ' LineMerger joins the segments of one level that meet end to end into longer lines; a
            ' level can still produce several separate lines.
            Dim merger As New NetTopologySuite.Operation.Linemerge.LineMerger
            merger.Add(kv.Value)
            For Each ln As Geometry In merger.GetMergedLineStrings
                ContourLineList.Add(Tuple.Create(kv.Key, ln.Coordinates))
            Next
        Next
        Dim fsOut As New FeatureSet(FeatureType.Line)
        fsOut.DataTable.Columns.Add("Value", GetType(Double))
        ' Lies halfway between the bottom and top row centres, so reflecting about it carries the
        ' centre Y of row i onto that of row NumRows - 1 - i.
        Dim Ymax = raster_.Yllcenter + (raster_.NumRows - 1) * raster_.CellHeight / 2
        For Each po In ContourLineList
            Dim coords As New List(Of Coordinate)
            For Each pt In po.Item2
                ' Flips each Y about Ymax because Conrec received rows top-down in MyData while
                ' YLocation ascends from MinY.
                coords.Add(New Coordinate(pt.X, 2 * Ymax - pt.Y))
            Next
            Dim ln As New LineString(coords.ToArray)
            fsOut.AddFeature(ln)
            ' The feature just added is the last row of the attribute table, so its level is
            ' written there.
            fsOut.DataTable.Rows(fsOut.DataTable.Rows.Count - 1)("Value") = po.Item1
        Next
        ' Refreshes the envelope, vertex and extent caches after features were added directly.
        fsOut.InvalidateEnvelope()
        fsOut.InitializeVertices()
        fsOut.UpdateExtent()
        fsOut.Projection = raster.Projection
        modCommon.WriteProgress(GISForm)
        Return fsOut
    End Function

    ''' <summary>
    ''' Builds the grid, fills it by interpolation and saves it. On failure the error is reported,
    ''' and whatever raster exists, possibly Nothing, is still returned.
    ''' </summary>
    Public Function CreateRaster() As Raster
        Try
            If TypeOf lyrFeature Is MapPointLayer Then
                Dim bandName() As String = New String(0) {}
                ' Adds one cell beyond the whole number of CellSize steps on each axis: an extent
                ' 1230 wide and 480 high with CellSize 50 gives 25 columns and 10 rows.
                raster = Raster.CreateRaster(RasterName, Nothing, Int(lyrFeature.DataSet.Extent.Width / CellSize) + 1, Int(lyrFeature.DataSet.Extent.Height / CellSize) + 1, 1, GetType(Double), bandName)
                ' Fits that grid to the layer's extent, so cells can come out slightly smaller
                ' than CellSize (1230 / 25 = 49.2).
                raster.Bounds = New RasterBounds(raster.NumRows, raster.NumColumns, lyrFeature.DataSet.Extent)
            Else
                ' Non-point layers are first rasterized on FieldName by DotSpatial's
                ' VectorToRaster; any of its NoData cells then get no neighbours.
                raster = VectorToRaster.ToRaster(lyrFeature.DataSet, CellSize, FieldName, RasterName)
            End If
            ' The layer's projection is in place while weights and values are computed;
            ' ProjectProjection replaces it only just before saving.
            raster.Projection = lyrFeature.Projection
            ComputeWeights()
            UpdateGrid()
            raster.Projection = ProjectProjection
            raster.Save()

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
        Return raster

    End Function

    ''' <summary>
    ''' Colours a raster layer with three equal-width ranges between AnimationInfo's MinValue and
    ''' MaxValue, falling back to the layer's own minimum and maximum when both are zero. With
    ''' OverrideScheme set, the scheme gets no categories.
    ''' </summary>
    Friend Shared Sub CreateScheme(lyrRaster As RasterLayer)
        Try
            With GISForm.AnimationInfo
                Dim ps As New RasterSymbolizer
                Dim cs As New ColorScheme
                cs.SuspendChangeEvent()
                cs.SuspendEvents()
                If Not .OverrideScheme Then
                    Dim NumItems = 3
                    Dim minval = .MinValue
                    Dim maxval = .MaxValue
                    If minval = maxval AndAlso minval = 0 Then minval = lyrRaster.Minimum : maxval = lyrRaster.Maximum
                    For r = 0 To NumItems - 1
                        ' For MinValue 0 and MaxValue 9, inc is 3 and the ranges are 0 to 3, 3 to
                        ' 6 and 6 to 9.
                        Dim inc As Double = (maxval - minval) / NumItems
                        Dim lowend As Double = minval + (inc * r)
                        Dim highend = lowend + inc
                        ' Range r shades from Colors(r + 1) to Colors(r + 2), so neighbouring
                        ' ranges share a colour at their boundary, and Colors needs at least five
                        ' entries.
                        Dim fs As New ColorCategory(lowend, highend, .Colors(r + 1), .Colors(r + 2))
                        fs.LegendText = String.Format("{0:N2} - {1:N2}", lowend, highend)
                        cs.AddCategory(fs)
                    Next
                End If
                ' Events resume only once all categories exist, before the scheme is attached to
                ' the layer.
                cs.ResumeChangeEvent()
                cs.ResumeEvents()
                ps.Scheme = cs
                lyrRaster.Symbolizer = ps
                GISForm.GISMap.Refresh()
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Recomputes every cell as the weighted sum of the FieldName values of its neighbours, so it
    ''' can be rerun after attribute changes without a new search. Needs lstNeighbors filled by
    ''' ComputeWeights for the current grid.
    ''' </summary>
    Public Sub UpdateGrid()
        If lyrFeature.DataSet.NumRows = 0 Then Exit Sub
        Dim sw As New Stopwatch
        sw.Start()
        Parallel.For(0, raster.NumRows, Sub(r)
                                            For c = 0 To raster.NumColumns - 1
                                                Dim Total = 0.0
                                                If lstNeighbors(c, r) Is Nothing Then
                                                    Total = raster.NoDataValue
                                                Else
                                                    For Each item In lstNeighbors(c, r)
                                                        Dim Feat As Feature = lyrFeature.DataSet.Features(item.Item1)
                                                        ' With normalized weights 0.75 and 0.25 and field
                                                        ' values 10 and 20, the cell gets 12.5. An empty
                                                        ' neighbour list leaves 0, not NoDataValue.
                                                        Total += TestNull(Feat.DataRow(FieldName), 0) * item.Item2
                                                    Next
                                                End If
                                                raster.Value(r, c) = Total
                                            Next
                                        End Sub)
    End Sub

End Class
