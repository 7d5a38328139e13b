' Builds and refreshes the animated vector-arrow layer, saves shapes digitized into lstPolygon as
' a new shapefile, selects features by a drawn shape or by every polygon of a layer, turns the
' animation trackbar position into a date window, and switches the online basemap. RefreshVectors
' reads shared AnimationInfo state (CurrentVectors keyed by attribute value, MaxVector,
' DataArrowLength) and writes arrows into a line layer that it reuses between calls. SaveShapes
' and the parameterless SelectByPoly both consume the coordinates gathered in lstPolygon while
' MapMode was a create or select mode, and each then acts on that MapMode. SetBasemap validates
' existing layers before it changes the WebMap provider and reprojects.
Imports NetTopologySuite.Geometries
Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports DotSpatial.Data
Imports WRDB.Data
Imports WRDB.Controls.frmError

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds one arrow per feature of the animated data layer for the current time step, centred
    ''' on the feature's centroid and scaled against MaxVector.
    ''' </summary>
    Private Sub RefreshVectors()
        With AnimationInfo
            ' Nothing is drawn unless vectors are switched on, vector data exists and an attribute
            ' is chosen to key the lookup.
            If Not .DataShowVectors OrElse .CurrentVectors Is Nothing OrElse .DataAttribute = "" Then Return
            Dim VectorFileName As String
            Dim AttributeIndex As Integer

            'Either remove all the features from the existing vector layer or create a new layer
            If .DataVectorLayer Is Nothing Then
                ' Vector file name comes from the data layer's, e.g. "river.shp" becomes
                ' "river_Vectors.shp", so a layer already on the map from an earlier call is found
                ' and reused instead of being added again.
                VectorFileName = CType(.DataLayer, FeatureLayer).DataSet.Filename.Replace(".shp", "_Vectors.shp")
                For Each lyr As IMapLayer In GISMap.GetAllLayers
                    If TypeOf lyr Is MapLineLayer AndAlso CType(lyr, MapLineLayer).DataSet.Filename = VectorFileName Then
                        .DataVectorLayer = CType(lyr, MapLineLayer)
                        Exit For
                    End If
                Next
                ' A new layer gets the three columns used for arrow attributes, the map's
                ' projection and a line symbol in the arrow colour.
                If .DataVectorLayer Is Nothing Then
                    Dim cols As DataColumnCollection
                    .DataVectorLayer = New MapLineLayer
                    .DataVectorLayer.LegendText = .DataLayerName & " Vectors"
                    .DataVectorLayer.Projection = GISMap.Projection
                    cols = .DataVectorLayer.DataSet.DataTable.Columns
                    cols.Add("SegID", GetType(Integer))
                    cols.Add("Magnitude", GetType(Double))
                    cols.Add("Direction", GetType(Double))
                    .DataVectorLayer.DataSet.Filename = VectorFileName
                    GISMap.Layers.Add(.DataVectorLayer)
                    Dim lsym As New LineSymbolizer(.DataArrowColor, 1.0)
                    CType(.DataVectorLayer, LineLayer).Symbolizer = lsym
                End If
            End If
            ' Clearing the old arrows keeps the layer holding only the current step's vectors.
            If .DataVectorLayer IsNot Nothing Then .DataVectorLayer.DataSet.Features.Clear()

            'Check if the attribute the user selected is a field name and if not, return
            AttributeIndex = modGIS.GetFieldIndex(CType(.DataLayer, FeatureLayer).DataSet.DataTable, .DataAttribute)

            'For each feature in the currently selected layer, get the matching feature and get the UpstreamArea and PctUpstream
            For I As Integer = 0 To CType(.DataLayer, FeatureLayer).DataSet.Features.Count - 1
                ' The first coordinate of the centroid is the arrow's midpoint.
                Dim pt As Coordinate = CType(.DataLayer, FeatureLayer).DataSet.Features.Item(I).Geometry.Centroid.Coordinates(0)
                ' A null attribute becomes an empty string key; a feature whose key is missing
                ' from CurrentVectors gets no arrow.
                Dim ID As String = CStr(TestNull(CType(.DataLayer, FeatureLayer).DataSet.DataTable.Rows(I)(AttributeIndex), ""))
                Dim MagDir As New Tuple(Of Single, Single)(0, 0)
                If .CurrentVectors.TryGetValue(ID, MagDir) Then
                    Dim mag As Double = MagDir.Item1
                    Dim dir As Double = MagDir.Item2
                    ' Zero or negative magnitudes draw nothing, and a zero MaxVector would make
                    ' the scaling below divide by zero.
                    If mag > 0 And .MaxVector <> 0 Then
                        ' Length scales linearly, e.g. DataArrowLength 100, mag 2, MaxVector 4
                        ' gives 50 map units; dir is used as radians by Math.Cos and Math.Sin.
                        Dim ln As Double = .DataArrowLength * mag / .MaxVector
                        Dim dir2 As Double = dir
                        ' Tail and head lie half the length either side of the midpoint along dir,
                        ' e.g. midpoint (0,0), ln 50, dir 0 gives tail (-25,0) and head (25,0).
                        Dim point2 As New Coordinate(pt.X - ln / 2.0 * Math.Cos(dir2), pt.Y - ln / 2.0 * Math.Sin(dir2))  'End of arrow
                        Dim point3 As New Coordinate(pt.X + ln / 2.0 * Math.Cos(dir2), pt.Y + ln / 2.0 * Math.Sin(dir2))  'End of arrow
                        ' Each barb is 30 percent of the arrow length, 15 units in the example
                        ' above.
                        Dim ap As Double = 0.3 * ln 'length of side of arrowhead
                        ' The barbs are turned by the same constant in opposite senses from the
                        ' shaft direction, and because that angle exceeds a right angle they point
                        ' back toward the tail.
                        Dim anga1 As Double = dir2 + 2.792526803190927
                        Dim pointa1 As New Coordinate(point3.X + ap * Math.Cos(anga1), point3.Y + ap * Math.Sin(anga1))  'left barb
                        Dim anga2 As Double = dir2 - 2.792526803190927
                        Dim pointa2 As New Coordinate(point3.X + ap * Math.Cos(anga2), point3.Y + ap * Math.Sin(anga2))  'right barb

                        ' Path runs tail, head, left barb, right barb, head, drawing the shaft and
                        ' then a closed triangular arrowhead as one line.
                        Dim pts(4) As Coordinate
                        For ipt As Integer = 0 To 4
                            pts(ipt) = CType(Choose(ipt + 1, point2, point3, pointa1, pointa2, point3), Coordinate)
                        Next
                        ' AddFeature can return Nothing, so attributes are written only when a
                        ' feature was created.
                        Dim ft As Feature = CType(.DataVectorLayer, MapLineLayer).DataSet.AddFeature(New LineString(pts))
                        If ft IsNot Nothing Then
                            ft.DataRow("Magnitude") = mag
                            ft.DataRow("Direction") = dir
                        End If
                    End If
                End If
                ' Cancelling stops adding arrows, but the partial layer is still finalized below.
                If IsCancelled Then Exit For
            Next
            ' Vertices and extent are rebuilt so the map draws and zooms to the new arrows.
            With .DataVectorLayer.DataSet
                .InitializeVertices()
                .UpdateExtent()
                .InvalidateVertices()
            End With
            ' Saving to disk only when not animating avoids writing the shapefile on every frame.
            If Not .IsAnimating Then .DataVectorLayer.DataSet.Save()
        End With
    End Sub
    ''' <summary>
    ''' Nothing happens when no layer matches the file name.
    ''' </summary>
    Friend Sub RemoveLayer(FileName As String)
        Dim lyr As ILayer = GetLayer(FileName)
        If lyr IsNot Nothing Then GISMap.Layers.Remove(lyr)
    End Sub
    ''' <summary>
    ''' Combo text must match one of these strings exactly; any other text throws.
    ''' </summary>
    Private Sub ResetAggregate()
        Select Case cboAggregation.Text
            Case "Period of Record"
                Aggregate = enumAggregate.POR
            Case "None"
                Aggregate = enumAggregate.None
            Case "Hour"
                Aggregate = enumAggregate.Hour
            Case "Day"
                Aggregate = enumAggregate.Day
            Case "Month"
                Aggregate = enumAggregate.Month
            Case "Growing Season"
                Aggregate = enumAggregate.Growing
            Case "Annual"
                Aggregate = enumAggregate.Annual
            Case Else
                Throw New Exception("Unexpected value for aggregation")
        End Select
    End Sub
    ''' <summary>
    ''' Shows the four-part application version, prefixed with the open GIS file's name when there
    ''' is one.
    ''' </summary>
    Private Sub ResetTitleBar()
        If GISFileName = "" Then
            Me.Text = "WRDB GIS " & My.Application.Info.Version.ToString(4)
        Else
            Me.Text = Path.GetFileName(GISFileName) & " - WRDB GIS " & My.Application.Info.Version.ToString(4)
        End If
    End Sub
    ''' <summary>
    ''' Writes the digitized coordinates as a new shapefile of the type given by MapMode, then
    ''' reloads it from disk as a map layer.
    ''' </summary>
    Private Sub SaveShapes()
        Try
            ' Fewer than three coordinates saves nothing, and this applies to point and line modes
            ' as well as polygons.
            If lstPolygon.Count < 3 Then Return

            Dim dlg As New SaveFileDialog
            ' Last saved file name and folder are recalled from settings and stored again after a
            ' successful save.
            dlg.FileName = GetSetting("WRDB6", Me.Name, "SaveShapes", "")
            dlg.InitialDirectory = GetSetting("WRDB6", Me.Name, "AddLayer", LayerDirectory)
            dlg.Filter = DataManager.DefaultDataManager.VectorWriteFilter
            dlg.AddExtension = True
            dlg.DefaultExt = ".shp"
            dlg.OverwritePrompt = True
            dlg.Title = "Select Vector Layer to Save"
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                Dim NewLayer As FeatureLayer = Nothing
                Dim ftype As FeatureType = Nothing
                If MapMode = enumMapMode.PolygonCreate Then
                    NewLayer = New MapPolygonLayer
                    ftype = FeatureType.Polygon
                ElseIf MapMode = enumMapMode.PolylineCreate Then
                    NewLayer = New MapLineLayer
                    ftype = FeatureType.Line
                ElseIf MapMode = enumMapMode.PointCreate Then
                    NewLayer = New MapPointLayer
                    ftype = FeatureType.Point
                End If
                NewLayer.LegendText = Path.GetFileNameWithoutExtension(dlg.FileName)
                NewLayer.LegendItemVisible = True
                NewLayer.DataSet.Filename = dlg.FileName

                ' A polygon is closed by repeating its first vertex, so three clicks become four
                ' coordinates.
                If MapMode = enumMapMode.PolygonCreate Then lstPolygon.Add(lstPolygon.Item(0))  'Close the polygon

                ' In point mode each clicked coordinate becomes its own single-point feature.
                If MapMode = enumMapMode.PointCreate Then
                    For Each pt As Coordinate In lstPolygon
                        Dim pts As New List(Of Coordinate) From {pt}
                        Dim feature As New Feature(ftype, pts)
                        NewLayer.DataSet.Features.Add(feature)
                    Next
                Else
                    Dim feature As New Feature(ftype, lstPolygon)
                    NewLayer.DataSet.Features.Add(feature)
                End If

                NewLayer.Projection = ProjectProjection
                ' The temporary in-memory layer is written with overwrite enabled, then disposed
                ' and the file reopened through AddLayer so the map shows the saved copy.
                NewLayer.DataSet.SaveAs(dlg.FileName, True)
                NewLayer.Dispose()
                AddLayer(dlg.FileName, Nothing, False)
                MoveBelowPolylineLayers(GISMap.Layers.SelectedLayer)
                GISLegend.Refresh()
                SaveSetting("WRDB6", Me.Name, "SaveShapes", Path.GetFileName(dlg.FileName))
                SaveSetting("WRDB6", Me.Name, "AddLayer", Path.GetDirectoryName(dlg.FileName))
            End If
            dlg = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' MapMode returns to Select whether the save succeeded, was cancelled or failed.
            MapMode = enumMapMode.Select
        End Try
    End Sub
    ''' <summary>
    ''' Turns the clicked coordinates into a selection shape and passes it to the feature overload.
    ''' </summary>
    Private Sub SelectByPoly()
        Try
            'Create polygon from measurements
            If MapMode = enumMapMode.PolygonSelect Then lstPolygon.Add(lstPolygon.Item(0))  'Close the polygon
            ' PolygonSelect gives a closed polygon; every other mode uses the points as an open
            ' line.
            Dim ftype As FeatureType = IIf(MapMode = enumMapMode.PolygonSelect, FeatureType.Polygon, FeatureType.Line)
            Dim fPoly As New Feature(ftype, lstPolygon)
            SelectByPoly(fPoly)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Appends to the active layer's selection every feature whose bounding box intersects fPoly,
    ''' so a feature can be picked when only its envelope, not its shape, touches.
    ''' </summary>
    Private Sub SelectByPoly(ByVal fPoly As Feature)
        Try
            If Not LayerHasIDField() Then Exit Sub
            ActiveFeatureLayer.DataSet.InitializeVertices()
            ActiveFeatureLayer.DataSet.InvalidateVertices()
            ActiveFeatureLayer.AssignFastDrawnStates()
            ' Change events are held back while many selections are appended and released once
            ' after the loop.
            ActiveFeatureLayer.SuspendChangeEvent()
            ActiveFeatureLayer.SelectionEnabled = True
            For I As Integer = 0 To ActiveFeatureLayer.DataSet.Features.Count - 1
                Dim f As Feature = ActiveFeatureLayer.DataSet.Features.Item(I)

                ' A shape with fewer than two coordinates selects nothing.
                If fPoly.Geometry.Coordinates.Count >= 2 AndAlso fPoly.Intersects(f.ToShape.ToGeometry.EnvelopeInternal) Then
                    ' Selection goes through an attribute filter on the ID field, with quotes
                    ' doubled (O'Neil becomes O''Neil); every feature sharing that ID value is
                    ' selected too.
                    ActiveFeatureLayer.SelectByAttribute(String.Format("[{0}]='{1}'", IDField(ActiveFeatureLayer), f.DataRow(IDField(ActiveFeatureLayer)).ToString.Replace("'", "''")), ModifySelectionMode.Append)
                End If
            Next

            ActiveFeatureLayer.ResumeChangeEvent()
            GISMap.Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the selection once, then adds the matches for each polygon of lyrPoly, so results
    ''' from all polygons accumulate.
    ''' </summary>
    Private Sub SelectByPoly(ByVal lyrPoly As FeatureLayer)
        Try
            If Not LayerHasIDField() Then Exit Sub
            ActiveFeatureLayer.UnSelectAll()

            For Each feature As Feature In lyrPoly.DataSet.Features
                SelectByPoly(feature)
                lstPolygon.Clear()
                lstPolygon.Add(feature.Geometry.Coordinates(0))
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the list itself, so callers share and can change the form's station list.
    ''' </summary>
    Public Function SelectedStations() As List(Of String)
        Return lstStations
    End Function
    ''' <summary>
    ''' Turns selection off for every top-level layer and on only for lyr.
    ''' </summary>
    Private Sub SelectLayer(lyr As IMapLayer)
        GISLegend.ClearSelection()
        For Each ilyr As IMapLayer In GISMap.Layers
            ilyr.SelectionEnabled = False
        Next
        lyr.SelectionEnabled = True
        lyr.IsSelected = True
    End Sub
    ''' <summary>
    ''' Marks as selected every layer whose legend text equals lyrName and deselects the rest.
    ''' </summary>
    Private Sub SelectLayer(lyrName As String)
        GISLegend.ClearSelection()
        GISMap.Layers.SelectedLayer = Nothing
        For Each ilyr As IMapLayer In GISMap.Layers
            If ilyr.LegendText = lyrName Then
                ilyr.IsSelected = True
            Else
                ilyr.IsSelected = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Converts the trackbar position into the ThisDate to NextDate window for the current
    ''' animation frame.
    ''' </summary>
    Private Sub SetAnimationTimeStep()
        Try
            If Aggregate = enumAggregate.POR Then Exit Sub
            With AnimationInfo
                ' A MinDate year of 9999 is treated as no date range being set.
                If .MinDate.Year = 9999 Or trkAnim.Value < 0 Then Exit Sub
                ' Without aggregation the trackbar indexes the data's own dates; the last frame
                ' has no next date, so its window is 999 minutes long.
                If Aggregate = enumAggregate.None AndAlso .dsData IsNot Nothing Then
                    .ThisDate = .dsData.Dates(trkAnim.Value)
                    If trkAnim.Value < trkAnim.Maximum Then
                        .NextDate = .dsData.Dates(trkAnim.Value + 1)
                    Else
                        .NextDate = .ThisDate.AddMinutes(999)
                    End If
                Else
                    ' With aggregation the trackbar counts time units from MinDate, and TimeStep
                    ' sets the window only for minutes, hours and days.
                    Select Case .TimeUnits
                        Case enumTimeUnits.Minute
                            .ThisDate = .MinDate.AddMinutes(trkAnim.Value)
                            .NextDate = .ThisDate.AddMinutes(.TimeStep)
                        Case enumTimeUnits.Hour
                            .ThisDate = .MinDate.AddHours(trkAnim.Value)
                            .NextDate = .ThisDate.AddHours(.TimeStep)
                        Case enumTimeUnits.Day
                            .ThisDate = .MinDate.AddDays(trkAnim.Value)
                            .NextDate = .ThisDate.AddDays(.TimeStep)
                        Case enumTimeUnits.Month
                            ' Steps 31 days per tick then snaps to the first of the month, e.g.
                            ' MinDate Jan 15 and value 2 give Mar 18, then Mar 1, with NextDate
                            ' Apr 1.
                            .ThisDate = .MinDate.AddDays(trkAnim.Value * 31)
                            .ThisDate = New Date(.ThisDate.Year, .ThisDate.Month, 1)
                            .NextDate = .ThisDate.AddDays(Date.DaysInMonth(.ThisDate.Year, .ThisDate.Month))
                        Case enumTimeUnits.Year
                            ' Each tick is a calendar year starting Jan 1, with a 366-day window
                            ' in leap years.
                            .ThisDate = New Date(.MinDate.Year + trkAnim.Value, 1, 1)
                            .NextDate = .ThisDate.AddDays(IIf(Date.IsLeapYear(.ThisDate.Year), 366, 365))
                    End Select
                End If
                trkAnim.Minimum = 0
                lblAnim.Text = .ThisDate.ToString(MyDateTimeFormat)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Passing "None" removes the basemap; any other provider first removes the current one, after
    ''' checks that can cancel the change.
    ''' </summary>
    Friend Sub SetBasemap(ByVal ServiceProviderName As String)
        Try
            'Only check for zero height or width if not removing the basemap
            If ServiceProviderName <> "None" Then
                For Each lyrx As IMapLayer In GISMap.GetAllLayers
                    ' A layer with zero width or height, such as a single point, blocks adding a
                    ' basemap.
                    If lyrx.Extent.Width = 0 Or lyrx.Extent.Height = 0 Then
                        WarningMsg("Due to a limitation in the GIS library, you cannot add a basemap when any existing layers have a zero width or height.")
                        Exit Sub
                    End If
                Next

                'Remove the existing basemap layer if present
                SetBasemap("None")

                'If there are any raster layers loaded into the map, are they all using Web Mercator?
                'If not, give the user an option to reproject the raster layers before loading a basemap
                For Each lyr As IMapLayer In GISMap.GetAllLayers
                    ' Raster and image layers must already be in Web Mercator, because only vector
                    ' layers are reprojected automatically.
                    Select Case LayerType(lyr)
                        Case enumLayerType.Raster, enumLayerType.Image
                            If Not CType(lyr, IReproject).Projection.Equals(KnownCoordinateSystems.Projected.World.WebMercator) Then
                                WarningMsg("One or more raster layers currently loaded are not using the Web Mercator projection " &
                              "which is required for viewing basemaps. " &
                              "Although vector layers are automatically reprojected, at this time is it not possible to automatically " &
                              "reproject raster layers. If you wish to view raster layers with a web basemap layer, you must first manually " &
                              "reproject the raster layers using Tools | Reproject Layer; select Projected | World | WebMercator.")
                                Exit Sub
                            End If
                    End Select
                Next
            End If

            'Change the menu text according to the service provider selected
            For I As Integer = 2 To mnuLayerBasemap.DropDownItems.Count - 1
                ' The first two menu items are skipped; the item whose text equals the provider
                ' name is checked and all others unchecked.
                With CType(mnuLayerBasemap.DropDownItems(I), ToolStripMenuItem)
                    .Checked = (.Text = ServiceProviderName)
                End With
            Next

            ' The map stays disabled during the switch and is re-enabled in Finally, even on
            ' error.
            GISMap.Enabled = False

            'Continue to show the selected basemap in the ToolStripComboBox
            'without generating additional SelectedIndexChanged events
            cboLayerBasemap.Text = ServiceProviderName

            'Load the basemap using the selected provider
            WebMap.ServiceProviderName = ServiceProviderName
            ' The project projection follows the map's projection before extents are reset and
            ' layers reprojected.
            ProjectProjection = GISMap.Projection
            SetExtentsAndReproject()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            GISMap.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Moves the first layer titled "Online Basemap" to the bottom of the layer list.
    ''' </summary>
    Friend Sub SetBasemapBottom()
        For Each lyr As IMapLayer In GISMap.Layers
            If lyr.LegendText = "Online Basemap" Then
                MoveLayerBottom(lyr)
                Exit For
            End If
        Next
    End Sub
End Class
