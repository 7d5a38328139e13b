' Builds the interpolated grid layer and the contour-line layer drawn from it on the GIS map,
' replacing earlier copies in place. CreateGridLayer picks the result field for the current
' statistic, builds WRDBGrid, runs its grid creation on a worker thread, loads the output file as
' a map layer and computes station weights. CreateContourLayer then asks that same WRDBGrid object
' for contour features and either adds a freshly styled layer or swaps in the new features while
' keeping the existing styling, labels and map position. The contour method depends on
' CreateGridLayer having run first, since both use the WRDBGrid field.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Symbology.Forms
Imports System.IO
Imports System.Threading
Imports WRDB.Data

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Always returns True once the body finishes. When WRDBContourLayer is Nothing or no longer on
    ''' the map, a new layer is styled from the current contour settings. Otherwise the old layer's
    ''' symbology, first label category, visibility and index are carried over onto the new
    ''' features. RefreshScheme is converted to Boolean where it is tested, so passing True forces
    ''' the fresh-styling path.
    ''' </summary>
    Friend Async Function CreateContourLayer(Optional ByVal RefreshScheme As Object = False) As Task(Of Boolean)

        Dim datContour As FeatureSet
        Dim lyrStationsIndex As Integer
        Dim color As Color
        Dim transparency As Double
        Dim labelColor As Color
        Dim interval As Integer
        Dim labelSize As Integer
        Dim numDecimals As Integer

        ' The token source is built from the form's Cancellation object, and its token is what
        ' ContourCreateAsync receives.
        Using cts As New CancellationTokenSourceEx(Cancellation)

#Disable Warning CA2016 ' BUG ' ' RE: https://github.com/dotnet/SDK/issues/20615
            Dim strShortName As String = ""
            ' Maps the selected statistic to the attribute field the contours are built from,
            ' matching the mapping used in CreateGridLayer.
            Select Case Statistic()
                Case enumStatistic.Num : strShortName = "NumResult"
                Case enumStatistic.Min : strShortName = "MinResult"
                Case enumStatistic.Max : strShortName = "MaxResult"
                Case enumStatistic.Mean : strShortName = "AvgResult"
                Case enumStatistic.Median : strShortName = "MedResult"
            End Select
#Enable Warning CA2016

            ' Get the GIS map time series feature set.
            datContour = Await WRDBGrid.ContourCreateAsync(strShortName, AnimationInfo.MinValue, AnimationInfo.MaxValue, ApplicationSettings.GisContourInterval, ApplicationSettings.GisContourSmoothing, prog, cts.Token)
            ' Remove the existing contour layer from the map.
            lyrStationsIndex = GISMap.Layers.IndexOf(WRDBStationsLayer)
            ' A new layer goes where the contour layer already sits; the stations layer's index is
            ' used only when there is no contour layer.
            If WRDBContourLayer IsNot Nothing Then
                lyrStationsIndex = GISMap.Layers.IndexOf(WRDBContourLayer)
            End If

            ' The index is captured above, before this removal, so a refreshed layer is still
            ' placed at the old contour position. If ContourCreateAsync returned Nothing, the
            ' layer is removed here and nothing replaces it.
            If RefreshScheme Then
                GISMap.Layers.Remove(WRDBContourLayer)
                WRDBContourLayer = Nothing
            End If

            ' Add new contours to the map.
            If Not datContour Is Nothing Then
                ' Fills the six locals by reference.
                GetContourSettings(color, transparency, labelColor, interval, labelSize, numDecimals)

                If WRDBContourLayer Is Nothing OrElse Not GISMap.Layers.Contains(WRDBContourLayer) Then

                    ' Do not remove. If contour is applied on grid with large number of points (15,000) take the time to redo it.
                    ' Was taking 119 seconds for app. 15,000 points.
                    ' Had to restart application in ProcessFile in clsStatus to get time series to load
                    ' (might have been caused by hourly data?)

                    WRDBContourLayer = GISMap.Layers.Add(datContour)
                    With WRDBContourLayer
                        .Projection = ProjectProjection
                        ' Initializing and then invalidating the vertices makes the line geometry
                        ' get rebuilt from the newly added feature set before drawing.
                        DirectCast(WRDBContourLayer, FeatureLayer).DataSet.InitializeVertices()
                        .DataSet.InvalidateVertices()
                        .AssignFastDrawnStates()
                        .LegendText = "Contours"
                        .IsExpanded = False
                        Dim scheme As LineScheme = WRDBGrid.ContourScheme(color, transparency, interval)

                        .Symbology = scheme
                        .LabelLayer = New MapLabelLayer(WRDBContourLayer)

                        With .LabelLayer
                            Dim categories As IList(Of ILabelCategory) = .Symbology.Categories
                            categories.Clear()
                            Dim cat As New LabelCategory() With {
                                .Expression = "[Value]",
                                .Name = "Contour Level",
                                .Symbolizer = WRDBGrid.ContourLabelScheme(labelColor, color, labelSize)
                            }
                            categories.Add(cat)
                            ' Builds the numeric label format from the decimal count: 0 gives "0",
                            ' and 2 gives "0.".PadRight(4, "0") = "0.00".
                            .Symbolizer.FloatingFormat = CStr(IIf(numDecimals = 0, "0", "0.".PadRight(numDecimals + 2, "0")))
                            .CreateLabels()
                            .IsVisible = ApplicationSettings.GisPointLabelShow

                        End With
                        .ShowLabels = ApplicationSettings.GisPointLabelShow
                        ' Places the new layer at the index chosen earlier, either the old contour
                        ' position or the stations layer's position.
                        MoveLayerTo(WRDBContourLayer, lyrStationsIndex)
                        GISMap.Refresh()
                    End With

                Else

                    ' Visibility and position are read before removal because the replacement
                    ' layer starts with default values.
                    Dim checkVis As Boolean = WRDBContourLayer.IsVisible
                    Dim contourIndex As Integer = GISMap.Layers.IndexOf(WRDBContourLayer)

                    ' The symbology is cloned so the reapplied scheme does not depend on the
                    ' removed layer.
                    Dim currScheme = DirectCast(WRDBContourLayer.Symbology, ICloneable).Clone()

                    ' The null-conditional chain yields Nothing if the layer, its label layer or
                    ' its symbology is missing, which sends the code below to the default label
                    ' category.
                    Dim labelCat As LabelCategory = WRDBContourLayer?.LabelLayer?.Symbology?.Categories(0)

                    GISMap.Layers.Remove(WRDBContourLayer)
                    WRDBContourLayer = GISMap.Layers.Add(datContour)
                    With WRDBContourLayer

                        .Projection = ProjectProjection
                        .DataSet.UpdateExtent()

                        DirectCast(WRDBContourLayer, FeatureLayer).DataSet.InitializeVertices()

                        .DataSet.InvalidateVertices()
                        .AssignFastDrawnStates()

                        .LegendText = "Contours"
                        .IsExpanded = False


                        ' Restores the old layer's index rather than using the stations-based
                        ' index.
                        MoveLayerTo(WRDBContourLayer, contourIndex)

                        DirectCast(WRDBContourLayer, LineLayer).Symbology = currScheme

                        ' A layer that was visible is first set hidden and then shown again; a
                        ' hidden one is simply set hidden.
                        If checkVis = True Then
                            .IsVisible = False
                        End If
                        .IsVisible = checkVis

                        .LabelLayer = New MapLabelLayer(WRDBContourLayer)

                        With .LabelLayer
                            Dim categories As IList(Of ILabelCategory) = .Symbology.Categories
                            categories.Clear()
                            If labelCat Is Nothing Then
                                Dim cat As New LabelCategory() With {
                                    .Expression = "[Value]",
                                    .Name = "Contour Level",
                                    .Symbolizer = WRDBGrid.ContourLabelScheme(labelColor, color, labelSize)
                                }
                                categories.Add(cat)
                            Else
                                ' Reuses the earlier label category, so user label styling
                                ' survives the refresh; the float format below is still reset from
                                ' the current settings.
                                categories.Add(labelCat)
                            End If
                            .Symbolizer.FloatingFormat = CStr(IIf(numDecimals = 0, "0", "0.".PadRight(numDecimals + 2, "0")))
                            .CreateLabels()
                            .IsVisible = ApplicationSettings.GisPointLabelShow

                        End With
                        .ShowLabels = ApplicationSettings.GisPointLabelShow

                    End With

                End If

            End If

            Return True

        End Using

    End Function


    ''' <summary>
    ''' Returns False if there is no stations layer, if grid creation fails or if the weight
    ''' calculation fails. The old grid layer is taken off the map first, so after a failure no grid
    ''' layer is shown.
    ''' </summary>
    Friend Async Function CreateGridLayer(ByVal prog As IProgress(Of clsProgress), ByVal ct As CancellationToken) As Task(Of Boolean)

        If WRDBStationsLayer Is Nothing Then Return False

        ' Remove the existing grid from the map.
        If Not WRDBGridLayer Is Nothing Then GISMap.Layers.Remove(WRDBGridLayer)

        Dim strShortName As String = ""
        Select Case Statistic()
            Case enumStatistic.Num : strShortName = "NumResult"
            Case enumStatistic.Min : strShortName = "MinResult"
            Case enumStatistic.Max : strShortName = "MaxResult"
            Case enumStatistic.Mean : strShortName = "AvgResult"
            Case enumStatistic.Median : strShortName = "MedResult"
        End Select

        ' Clipping uses the configured layer when one is found and otherwise falls back to the
        ' stations layer.
        Dim lyrGridClip As ILayer = GetLayer(ApplicationSettings.GisClippingLayerFilename)
        If lyrGridClip Is Nothing Then lyrGridClip = WRDBStationsLayer

        ' Create the WRDB grid layer object.
        WRDBGrid = New clsGrid(WRDBStationsLayer, strShortName,
            modGIS.WRDBGridFileName, clsGrid.enumCellSizeOption.NumCells, ApplicationSettings.GisOutputGridSize,
            clsGrid.enumInterpMethod.IDW, ApplicationSettings.GisNumPoints, Double.MaxValue, 2, ApplicationSettings.GisAdvancedInterpolation,
            0.001, 5000, AnimationInfo.NumCategories, lyrGridClip, ApplicationSettings.GisSimplifyClipping)

        With WRDBGrid
            ' This creates the grid layer and assigns it a color scheme and transparency.
            If Await Task.Run(Function() .Create(prog, ct)) Then
                ' Any layer already loaded from the output file is removed before the file is
                ' added again, so the map holds one copy of the grid.
                RemoveLayer(.FileName)
                AddLayer(.FileName, , False)
                .lyrGrid = GetLayer(.FileName)
                WRDBGridLayer = .lyrGrid
            Else
                Return False
            End If

            ' Calculate the station weights.
            Dim result As Boolean = Await .GridComputeStationWeightsAsync(ApplicationSettings.GisRecalcWeights, prog, ct)

            ' If weights fail, the grid layer added above stays on the map but the method still
            ' returns False.
            If Not result Then
                Return False
            Else
                prog.Report(New clsProgress("Organizing layers"))
                ' Change the legend text.
                WRDBGridLayer.LegendText = WRDBGridLayerName

                ' Move the grid layer to under the last polyline.
                MoveBelowPolylineLayers(WRDBGridLayer)
                ' The grid is placed below the polyline layers and the stations are moved to the
                ' top, so the points draw over the grid.
                MoveLayerTop(WRDBStationsLayer)

                .lyrGrid = WRDBGridLayer
                ' A Nothing report follows the "Organizing layers" message once layer ordering is
                ' done.
                prog.Report(Nothing)
                Return True
            End If
        End With

    End Function


End Class
