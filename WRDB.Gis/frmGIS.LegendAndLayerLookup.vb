' Builds the grid color scheme and draws the legend bitmap for it, finds map layers by dataset,
' legend text or file name, hit-tests station points under the cursor, reads GIS color and size
' settings, opens spatial files as map layers and centers the map on a station ID.
' CreateGridScheme sets the grid layer's symbology and then calls DrawLegend, which reads its
' categories from the animation data layer or, failing that, the grid layer. FindShapes depends on
' the shared lstCoords list of pixel positions, which it fills only when the list is empty, so the
' positions stay as computed then until other code clears the list. IDField supplies the key
' column that the selection ordering and LayerHasIDField rely on.
Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports DotSpatial.Analysis
Imports DotSpatial.Controls
Imports DotSpatial.Controls.Extensions
Imports DotSpatial.Controls.Header
Imports DotSpatial.Data
Imports DotSpatial.Data.Forms
Imports DotSpatial.Projections
Imports DotSpatial.Projections.ProjectionInfo
Imports DotSpatial.Symbology
Imports DotSpatial.Symbology.Forms
Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack.Shell
Imports WRDB.Data
Imports WRDB.Controls
Imports WRDB.Graph
Imports WRDB.Webmap
Imports ZedGraph

Imports wContour

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Type Declarations"

#End Region 'Type Declarations

#Region "Variables"

#End Region 'Variables

#Region "Constants"

#End Region 'Constants

#Region "Controls"

#End Region 'Controls

#Region "Properties"


#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Create the colored grid scheme
    ''' </summary>
    ''' <param name="prog">Progress indicator.</param>
    ''' <returns>True if successful or false otherwise</returns>
    Friend Function CreateGridScheme(prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Boolean

        ' Failures below are reported through frmError and the function still returns True; False
        ' is returned only when the grid layer is missing from the map.
        Try

            ' The grid layer must exist and still be in the map's layer collection, since a
            ' removed layer can still be referenced by WRDBGridLayer.
            If WRDBGridLayer Is Nothing OrElse Not GISMap.Layers.Contains(WRDBGridLayer) Then

                Return False

            End If

            Dim g As clsGrid = WRDBGrid
            prog.Report(New clsProgress("Creating grid scheme...", False))
            ' Opacity is 100 when no project is open; otherwise it comes from the application
            ' settings.
            Dim opacity As Integer = 100
            If WRDBProject IsNot Nothing Then
                opacity = ApplicationSettings.GisGridOpacity
            End If
            Try
                ' A statistic of 0 is scaled on the MinNum/MaxNum range, linear, with whole-number
                ' labels and opacity fixed at 100; any other statistic uses MinValue/MaxValue, log
                ' scaling when DataLog is chosen, two decimals and the configured opacity.
                If Statistic() = 0 Then
                    g.lyrGrid.Symbology = g.GridScheme(AnimationInfo.MinNum, AnimationInfo.MaxNum, False, "N0", 100, Nothing)
                Else
                    g.lyrGrid.Symbology = g.GridScheme(AnimationInfo.MinValue, AnimationInfo.MaxValue, AnimationInfo.ScalingOption = enumScalingOption.DataLog, "N2", opacity, Nothing)
                End If
            Catch ex As Exception
                ' The symbology is cleared before rethrowing so the layer keeps no partly built
                ' scheme; the wrapped exception is caught by the outer handler.
                g.lyrGrid.Symbology = Nothing
                Throw New System.Exception("Unable to create grid scheme", ex)
            End Try

            ' The legend button is enabled once a scheme exists, but the legend is redrawn only
            ' when the view-legend menu item is checked.
            tbLegend.Enabled = True
            If mnuViewLegend.Checked Then
                Call DrawLegend()
            End If
            g = Nothing

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
        ' Runs on both the success and the error path, so the progress reporter always gets its
        ' final report.
        prog.Report(Nothing)

        Return True

    End Function

    ''' <summary>
    ''' Orders the selected features by greedy nearest-neighbour chaining: starting at
    ''' StartingPoint, each pass appends a closest entry and then moves the search point to the
    ''' centroid of the feature whose ID field holds that entry. The loop stops only when Result's
    ''' count equals the selection count, so each pass must add exactly one entry. An empty
    ''' selection returns an empty list.
    ''' </summary>
    Private Function CreateOrderedListfromSelection(StartingPoint As NetTopologySuite.Geometries.Coordinate) As List(Of String)

        Dim Result As New List(Of String)

        If ActiveFeatureLayer.Selection.Count > 0 Then
            Dim coord As NetTopologySuite.Geometries.Coordinate = StartingPoint

            Do
                AddClosestIndex(coord, Result)
                ' First throws if no feature matches the last ID, and only the first coordinate of
                ' the centroid is used as the next starting point.
                coord = ActiveFeatureLayer.DataSet.SelectByAttribute(String.Format("[{0}]='{1}'", IDField(ActiveFeatureLayer), Result.Last)).First.Geometry.Centroid.Coordinates(0)
            Loop Until Result.Count = ActiveFeatureLayer.Selection.Count

        End If

        Return Result

    End Function

    ''' <summary>
    ''' Draw ramp scheme legend
    ''' </summary>
    Friend Sub DrawLegend()

        Try
            ' Nothing is drawn unless there is a data layer with categories or a grid layer.
            If (AnimationInfo.DataLayer Is Nothing OrElse AnimationInfo.DataLayer.Symbology.NumCategories = 0) And WRDBGridLayer Is Nothing Then Return

            With picLegend
                Dim fnt As New Font("Segoe UI", AnimationInfo.LegendFontSize)

                'Draw new legend
                Dim maxwidth As Integer = 0

                Dim scheme As MapPolygonLayer = Nothing
                ' The animation data layer takes priority over the grid layer.
                If AnimationInfo.DataLayer IsNot Nothing Then scheme = AnimationInfo.DataLayer Else If WRDBGridLayer IsNot Nothing Then scheme = WRDBGridLayer
                If scheme.Symbology Is Nothing Then Return
                Dim gm = .CreateGraphics
                ' This first pass only measures labels to size the picture box: the widest label
                ' times 1.1, e.g. an 80-pixel label gives a width of 88.
                For i As Integer = 0 To scheme.Symbology.Categories.Count - 1
                    Dim t As String = scheme.Symbology.Categories(i).LegendText
                    ' Range labels written as "low-high" are replaced by their midpoint: the
                    ' geometric mean under log scaling, e.g. "10-1000" gives 100.00, otherwise the
                    ' arithmetic mean, e.g. "2-4" gives 3.00, or 3 when the statistic is Count.
                    If t.Contains("-") Then
                        'convert to real units from log
                        If AnimationInfo.ScalingOption = enumScalingOption.DataLog Then
                            t = Math.Sqrt(Double.Parse(SplitString(t, "-", False, True)(0)) * Double.Parse(SplitString(t, "-", False, True)(1))).ToString("N2")
                        Else
                            t = ((Double.Parse(SplitString(t, "-", False, True)(0)) + Double.Parse(SplitString(t, "-", False, True)(1))) / 2).ToString(IIf(cboStatistic.Text = "Count", "N0", "N2"))
                        End If
                    End If
                    maxwidth = CInt(Math.Max(maxwidth, gm.MeasureString(t, fnt).Width))
                Next
                gm.Dispose()
                .Width = CInt(maxwidth * 1.1)
                'this should prevent errors
                If .Width <= 0 Or .Height <= 0 Then
                    Exit Sub
                End If
                Dim b As New Bitmap(.Width, .Height)
                Dim g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.White)
                ' Each legend row is 1.2 times the height of a line of text in the legend font.
                Dim stepsize As Integer = CInt(g.MeasureString("X", fnt).Height * 1.2)
                Dim numcategories As Integer = scheme.Symbology.NumCategories
                ' Thins the categories so the rows fit the box height: with 50 categories, height
                ' 300 and a row height of 20, 15 rows fit, Int(50/15)=3, plus 1 gives 4, so every
                ' 4th category is drawn (12 rows). With 10 categories the result is 1 and all are
                ' drawn.
                Dim increment As Integer = CInt(Int(numcategories / (picLegend.Height / stepsize)) + 1)

                Dim counter As Integer = 0
                For i As Integer = 1 To numcategories
                    ' The last category is also drawn when its text is "<Null>", so the null class
                    ' is shown even if thinning would skip it.
                    If i Mod increment = 0 Or (i = numcategories AndAlso scheme.Symbology.Categories(i - 1).LegendText = "<Null>") Then
                        Dim t As String = scheme.Symbology.Categories(i - 1).LegendText
                        If t.Contains("-") Then
                            'convert to real units from log
                            If AnimationInfo.ScalingOption = enumScalingOption.DataLog Then
                                t = Math.Sqrt(Double.Parse(SplitString(t, "-", False, True)(0)) * Double.Parse(SplitString(t, "-", False, True)(1))).ToString("N2")
                            Else
                                t = ((Double.Parse(SplitString(t, "-", False, True)(0)) + Double.Parse(SplitString(t, "-", False, True)(1))) / 2).ToString(IIf(cboStatistic.Text = "Count", "N0", "N2"))
                            End If
                        End If
                        Dim clr As Color = scheme.Symbology.Categories(i - 1).GetColor
                        Dim b1 As New SolidBrush(clr)
                        ' Rows are placed by counter, not i, so the drawn rows stack without gaps.
                        g.FillRectangle(b1, New Rectangle(0, stepsize * counter, .Width, stepsize))
                        Dim sf As New StringFormat
                        sf.Alignment = StringAlignment.Center
                        sf.LineAlignment = StringAlignment.Center
                        ' The label is drawn black, offset one pixel down and right, then white on
                        ' top, giving a shadow that stays readable on any fill color.
                        Dim pt As New PointF(CSng(.Width / 2 + 1), CSng((counter + 0.5) * stepsize + 1))
                        g.DrawString(t, fnt, Brushes.Black, pt, sf)
                        pt = New PointF(CSng(.Width / 2), CSng((counter + 0.5) * stepsize))
                        g.DrawString(t, fnt, Brushes.White, pt, sf)
                        counter += 1
                    End If
                Next
                ' Drawing through CreateGraphics is not kept by the control, so the bitmap is also
                ' stored in Tag.
                Using gr = .CreateGraphics
                    gr.DrawImage(b, 0, 0)
                End Using
                .Tag = b
            End With

            tblMain.PerformLayout()

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Find the index of a named feature in this layer's dataset.
    ''' </summary>
    ''' <param name="lyr">Layer whose dataset to be searched.</param>
    ''' <param name="FieldName">Name of field to search against.</param>
    ''' <param name="FieldValue">Value to be searched for in the field.</param>
    ''' <returns>-1 if not found or a valid 0-indexed integer representing feature location.</returns>
    ''' <remarks></remarks>
    Friend Function FindFeatureIndex(lyr As FeatureLayer, FieldName As String, FieldValue As String) As Integer

        ' Single quotes in the value are doubled for the DataTable.Select filter and the field
        ' name is bracketed so names with spaces work. With several matches, the index of the
        ' first matching row is returned.
        Dim FoundRows As System.Data.DataRow() = lyr.DataSet.DataTable.Select(String.Format("[{0}]='{1}'", FieldName, Replace(FieldValue, "'", "''")))

        If FoundRows.Length = 0 Then
            Return -1
        End If
        Return lyr.DataSet.DataTable.Rows.IndexOf(FoundRows(0))

    End Function

    ''' <summary>
    ''' Check if cursor result when clicking on the map is a shape
    ''' </summary>
    ''' <param name="ScreenX">x coordinate to check in screen coordinates</param>
    ''' <param name="ScreenY">y coordinate to check in screen coordinates</param>
    ''' <returns>List of row indexes or empty list</returns>
    ''' <remarks>Screen coordinates used rather than projection coordinates.</remarks>
    Private Function FindShapes(ScreenX As Integer, ScreenY As Integer) As List(Of Integer)

        ' A station is a hit when its pixel position is within 4 pixels of the click on both axes:
        ' clicking at (100,100) hits a point at (104,97) but not one at (105,100).
        Dim Result As New List(Of Integer)

        Try

            Dim s As MapPointLayer = WRDBStationsLayer

            ' Features outside the current view get a (0,0) placeholder so each list position
            ' still lines up with its feature index.
            If lstCoords.Count = 0 Then
                'Create points for each coordinate to improve speed of subsequent processing
                For i As Integer = 0 To s.DataSet.Features.Count - 1
                    ' Stops filling the list on an empty feature and returns no hits, keeping the
                    ' entries cached so far.
                    If s.DataSet.Features(i) Is Nothing Then Return Result
                    If GISMap.ViewExtents.Intersects(s.DataSet.Features(i).Geometry.EnvelopeInternal) Then
                        Dim p As Point = GISMap.ProjToPixel(s.DataSet.Features(i).Geometry.Coordinates(0))
                        lstCoords.Add(New NetTopologySuite.Geometries.Point(p.X, p.Y))
                    Else
                        lstCoords.Add(New NetTopologySuite.Geometries.Point(0, 0))
                    End If
                Next
            End If

            Dim FoundShape As Boolean

            ' Taking the smaller count keeps the index valid when the list and the feature count
            ' differ.
            For i As Integer = 0 To Math.Min(lstCoords.Count, s.DataSet.Features.Count) - 1
                Dim pt As NetTopologySuite.Geometries.Point = lstCoords(i)
                FoundShape = True

                ' When filtering by type, column 3 of the row holds the station type (null becomes
                ' ""). A point matches if it equals the combo text, or if the first combo entry is
                ' selected and the type is one of the listed items.
                If ModeSettings.DisplayCoordsByType Then
                    'skip current point if doesn't match selection
                    Dim StType As String = CStr(TestNull(s.DataSet.DataTable.Rows(i)(3), ""))
                    FoundShape = (cboStationType.Text = StType) OrElse (cboStationType.SelectedIndex = 0 AndAlso cboStationType.Items.Contains(StType))
                End If

                If FoundShape AndAlso Math.Abs(ScreenX - pt.X) < 5 AndAlso Math.Abs(ScreenY - pt.Y) < 5 Then  'point is within 5 pixels separation
                    Result.Add(i)
                End If
            Next

            s = Nothing

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Converts the stored contour settings into drawing values; a color setting that matches no
    ''' case leaves the caller's argument unchanged.
    ''' </summary>
    Friend Sub GetContourSettings(ByRef contourcolor As Color, ByRef width As Double, ByRef labelcolor As Color, ByRef contouropacity As Integer _
                                  , ByRef labelopacity As Integer, ByRef labeldigits As Integer)

        With ApplicationSettings
            Select Case .GisContourColor
                Case clsApplicationSettings.enumGISContourColor.Red : contourcolor = Color.Red
                Case clsApplicationSettings.enumGISContourColor.Blue : contourcolor = Color.Blue
                Case clsApplicationSettings.enumGISContourColor.Green : contourcolor = Color.Green
                Case clsApplicationSettings.enumGISContourColor.Yellow : contourcolor = Color.Yellow
                Case clsApplicationSettings.enumGISContourColor.Gray : contourcolor = Color.Gray
                Case clsApplicationSettings.enumGISContourColor.White : contourcolor = Color.White
                Case clsApplicationSettings.enumGISContourColor.Black : contourcolor = Color.Black
            End Select
            width = .GisContourWidth
            Select Case .GisContourLabelColor
                Case clsApplicationSettings.enumGISContourColor.Red : labelcolor = Color.Red
                Case clsApplicationSettings.enumGISContourColor.Blue : labelcolor = Color.Blue
                Case clsApplicationSettings.enumGISContourColor.Green : labelcolor = Color.Green
                Case clsApplicationSettings.enumGISContourColor.Yellow : labelcolor = Color.Yellow
                Case clsApplicationSettings.enumGISContourColor.Gray : labelcolor = Color.Gray
                Case clsApplicationSettings.enumGISContourColor.White : labelcolor = Color.White
                Case clsApplicationSettings.enumGISContourColor.Black : labelcolor = Color.Black
            End Select
            contouropacity = .GisContourOpacity
            labelopacity = .GisContourLabelOpacity
            labeldigits = .GisContourLabelDigits
        End With

    End Sub

    ''' <summary>
    ''' Returns the first feature layer whose dataset equals the given one, or Nothing.
    ''' </summary>
    Friend Function GetLayer(FeatureSet As FeatureSet) As FeatureLayer

        For Each L As FeatureLayer In GISMap.GetAllLayers().OfType(Of FeatureLayer)()
            If L.DataSet.Equals(FeatureSet) Then Return L
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Matches legend text or the dataset file name, ignoring case; the first layer in GetAllLayers
    ''' order that matches wins.
    ''' </summary>
    Friend Function GetLayer(LegendText As String) As ILayer

        For Each L As ILayer In GISMap.GetAllLayers()
            If String.Equals(L.LegendText, LegendText, StringComparison.OrdinalIgnoreCase) Then Return L
            If TypeOf L Is FeatureLayer Then
                If String.Equals(CType(L, FeatureLayer).DataSet.Filename, LegendText, StringComparison.OrdinalIgnoreCase) Then Return L
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' The search runs over GetAllLayers but the index is taken in GetLayers, so a match absent
    ''' from that list also gives -1, as does no match.
    ''' </summary>
    Friend Function GetLayerIndex(LegendText As String) As Integer

        For Each L As ILayer In GISMap.GetAllLayers()
            If String.Equals(L.LegendText, LegendText, StringComparison.OrdinalIgnoreCase) Then Return GISMap.GetLayers.IndexOf(L)
            If TypeOf L Is FeatureLayer Then
                If String.Equals(CType(L, FeatureLayer).DataSet.Filename, LegendText, StringComparison.OrdinalIgnoreCase) Then Return GISMap.GetLayers.IndexOf(L)
            End If
        Next

        Return -1

    End Function

    ''' <summary>
    ''' The outline contrasts with the fill: black around yellow and white, white around every other
    ''' color.
    ''' </summary>
    Private Sub GetPointColors(ByRef fillcolor As Color, ByRef outlinecolor As Color)

        Dim s As clsApplicationSettings = ApplicationSettings
        Select Case s.GisPointColor
            Case clsApplicationSettings.enumGISPointColor.Red : fillcolor = Color.Red : outlinecolor = Color.White
            Case clsApplicationSettings.enumGISPointColor.Blue : fillcolor = Color.Blue : outlinecolor = Color.White
            Case clsApplicationSettings.enumGISPointColor.Green : fillcolor = Color.Green : outlinecolor = Color.White
            Case clsApplicationSettings.enumGISPointColor.Yellow : fillcolor = Color.Yellow : outlinecolor = Color.Black
            Case clsApplicationSettings.enumGISPointColor.Gray : fillcolor = Color.Gray : outlinecolor = Color.White
            Case clsApplicationSettings.enumGISPointColor.White : fillcolor = Color.White : outlinecolor = Color.Black
            Case clsApplicationSettings.enumGISPointColor.Black : fillcolor = Color.Black : outlinecolor = Color.White
        End Select

    End Sub

    ''' <summary>
    ''' Sets the smallest and largest symbol sizes for the chosen size setting; ExtraLarge takes its
    ''' minimum from DrawArrowSize.
    ''' </summary>
    Private Sub GetPointSizes(ByRef minsize As Integer, ByRef maxsize As Integer)

        Select Case ApplicationSettings.GisPointSize
            Case clsApplicationSettings.enumGISPointSize.Small : minsize = 4 : maxsize = 18
            Case clsApplicationSettings.enumGISPointSize.Medium : minsize = 6 : maxsize = 24
            Case clsApplicationSettings.enumGISPointSize.Large : minsize = 9 : maxsize = 36
            Case clsApplicationSettings.enumGISPointSize.ExtraLarge : minsize = DrawArrowSize : maxsize = 48
            Case clsApplicationSettings.enumGISPointSize.Exaggerated : minsize = 4 : maxsize = 48
        End Select

    End Sub

    ''' <summary>
    ''' Returns the first of ID, SEGID and WASPID present in the attribute table, in that priority,
    ''' or "" when none exists.
    ''' </summary>
    Private Function IDField(Layer As FeatureLayer) As String

        Dim colls As DataColumnCollection = Layer.DataSet.DataTable.Columns

        If colls.Contains("ID") Then
            Return "ID"
        ElseIf colls.Contains("SEGID") Then
            Return "SEGID"
        ElseIf colls.Contains("WASPID") Then
            Return "WASPID"
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Returns the area of the intersection, which is 0 when the polygons only touch at a point or
    ''' along an edge. Both features must have Polygon geometry or the casts fail.
    ''' </summary>
    Friend Function IsPolygonAreaOverlapping(lyr1 As MapPolygonLayer, fIndex1 As Integer, lyr2 As MapPolygonLayer, fIndex2 As Integer) As Double

        Dim r1, r2 As NetTopologySuite.Geometries.Polygon

        r1 = CType(lyr1.DataSet.Features(fIndex1).Geometry, NetTopologySuite.Geometries.Polygon)
        r2 = CType(lyr2.DataSet.Features(fIndex2).Geometry, NetTopologySuite.Geometries.Polygon)

        'treat a touching point as not overlapping
        Return r1.Intersection(r2).Area

    End Function

    ''' <summary>
    ''' Unlike the area version, Intersects is True even when the polygons only touch on their
    ''' boundaries.
    ''' </summary>
    Friend Function IsPolygonOverlapping(lyr1 As MapPolygonLayer, fIndex1 As Integer, lyr2 As MapPolygonLayer, fIndex2 As Integer) As Boolean

        Dim r1, r2 As NetTopologySuite.Geometries.Polygon

        r1 = CType(lyr1.DataSet.Features(fIndex1).Geometry, NetTopologySuite.Geometries.Polygon)
        r2 = CType(lyr2.DataSet.Features(fIndex2).Geometry, NetTopologySuite.Geometries.Polygon)

        Return r1.Intersects(r2)

    End Function

    ''' <summary>
    ''' Warns the user and returns False when the active layer has no usable ID column.
    ''' </summary>
    Private Function LayerHasIDField() As Boolean

        If IDField(ActiveFeatureLayer) = "" Then
            WarningMsg("Object selection is only available for layers containing one of the following standard field names: ID, SEGID, WASPID", "", Nothing, False, "WRDB Warning")
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Open a spatial data file
    ''' </summary>
    ''' <param name="FileName">Path to file</param>
    ''' <returns>IMapLayer representing the data file</returns>
    Private Function LayerOpen(FileName As String) As IMapLayer

        ' The progress handler is set on the shared default data manager before opening, so it
        ' applies to this and later opens.
        DataManager.DefaultDataManager.ProgressHandler = New clsMapProgressHandler

        Dim dataset As DotSpatial.Data.DataSet = DataManager.DefaultDataManager.OpenFile(FileName)
        Dim layer As IMapLayer = Nothing

        ' The layer type follows the dataset's type; only polygon layers get progress reporting,
        ' and any other dataset type throws.
        If TypeOf dataset Is LineShapefile Then
            layer = New MapLineLayer(dataset)
        ElseIf TypeOf dataset Is PolygonShapefile Then
            layer = New MapPolygonLayer(dataset)
            CType(layer, MapPolygonLayer).ProgressReportingEnabled = True
        ElseIf TypeOf dataset Is PointShapefile Then
            layer = New MapPointLayer(dataset)
        ElseIf TypeOf dataset Is Raster Then
            layer = New MapRasterLayer(dataset)
        ElseIf TypeOf dataset Is InRamImageData Then
            layer = New MapImageLayer(dataset)
        Else
            Throw New ApplicationException("Unsupported dataset type found: " + dataset.GetType().ToString)
        End If

        Return layer

    End Function

    Private Sub LocatePlace()

        Try

            ' Station IDs are compared after trimming and upper-casing the typed text.
            If txtLocation.Text = "" Or WRDBStationsLayer Is Nothing Then Exit Sub

            Dim fs As IFeatureSet = WRDBStationsLayer.DataSet
            Dim found As Boolean = False
            For i As Integer = 0 To fs.Features.Count - 1
                If fs.Features(i).DataRow("Station_ID") = txtLocation.Text.Trim.ToUpper Then
                    found = True
                    Dim x As Single = CSng(fs.Features(i).Geometry.Coordinates(0).X)
                    Dim y As Single = CSng(fs.Features(i).Geometry.Coordinates(0).Y)
                    Dim ext As Extent = GISMap.ViewExtents
                    With ext
                        'Relocate view so point is in the center
                        Dim p As Double() = {x, y}
                        ' Keeps the current view size and centers it on the station: a view 1000
                        ' wide with the station at x 5000 gives xmin 4500 and xmax 5500.
                        .SetValues(p(0) - .Width / 2, p(1) - .Height / 2, p(0) + .Width / 2, p(1) + .Height / 2)
                    End With
                    GISMap.ViewExtents = ext
                    'select the station so it is highlighted
                    Call CType(WRDBStationsLayer, FeatureLayer).SelectByAttribute(String.Format("Station_ID='{0}'", txtLocation.Text.Trim.ToUpper().Replace("'", "''")))
                    Exit For
                End If
            Next

            If Not found Then
                WarningMsg(String.Format("Station ID {0} was not found.", txtLocation.Text), "", Nothing, False, "WRDB Warning")
            End If

            fs = Nothing
            ' The search box is cleared whether or not the station was found.
            txtLocation.Text = ""

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Handles item clicks from both the main menu and the toolbar; any click while animating
    ''' presses the pause button.
    ''' </summary>
    Private Sub Menu_TB_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuMain.ItemClicked, tbMain.ItemClicked

        'If the animation is going, stop it.
        If AnimationInfo.IsAnimating Then
            tbAnimPause.PerformClick()
        End If

    End Sub

#End Region 'Methods

End Class
