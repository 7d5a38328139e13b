' Redraws the map for the form's current mode. It disables the selection controls, then does one
' of three things: symbolizes stations by a statistic with optional grid and contours, colors
' stations by type, or writes one animation frame's results into the data layer's attributes. The
' Finally block always clears the progress report and saves the station attributes outside
' animation. It also re-enables the controls, even after an early return or an error.
' RefreshStationsAsync returns False when a precondition stops it and True otherwise, including
' after an error has been shown through frmError.
Imports System.Threading
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports System.Threading.Tasks
Imports System.Drawing
Imports DotSpatial.Data
Imports NetTopologySuite.Geometries
Imports DotSpatial.Analysis
Imports DotSpatial.Projections
Imports WRDB.Data
Imports System.Data.Common
Imports System.Globalization
Imports WRDB.Controls
Imports System.Drawing.Drawing2D
Imports DotSpatial.Serialization

Partial Public Class frmGIS
    Inherits Form

#Region " Refreshing Stations "

    ''' <summary>
    ''' Runs on the UI context: it touches controls directly and awaits the grid and contour work,
    ''' so it must not be started while another call is in progress.
    ''' </summary>
    Private Async Function RefreshStationsAsync(ByVal prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)

        Try
            ' Returning here still runs the Finally block, so the controls are re-enabled and the
            ' progress is reported even though nothing was drawn.
            If IsCancelled Or SuspendMapUpdate Then
                Return False
            End If

            ' IsRendering stays True for the whole call and is reset only in Finally, so other
            ' code can tell that a redraw is under way.
            AnimationInfo.IsRendering = True
            Dim enable As Boolean = False
            cboAggregation.Enabled = enable
            cboStatistic.Enabled = If(Me.Aggregate = enumAggregate.None, False, enable)
            cboVariable.Enabled = enable
            cboLayer.Enabled = enable
            cboStationType.Enabled = enable
            chkMoreCriteria.Enabled = enable

            If Not Me.WRDBStationsLayer Is Nothing Then
                If Mode <> enumMode.Animate Then
                    ' In grid output mode the grid layer becomes the selected layer; in every
                    ' other non-animation case the station layer is selected and its label
                    ' visibility is synced with the settings, the menu item and the toolbar
                    ' button.
                    If Mode = enumMode.OutputData AndAlso OutputOption = clsApplicationSettings.enumGisOutputOption.Grid AndAlso Not Me.WRDBGridLayer Is Nothing Then
                        GISMap.Layers.SelectedLayer = GetLayer(WRDBGridLayerName)
                    Else
                        ' A visible but empty variable box means there is nothing to classify, so
                        ' the call ends with False.
                        If cboVariable.Visible And cboVariable.Text = "" Then
                            Return False
                        End If

                        GISMap.Layers.SelectedLayer = GetLayer(WRDBStationsLayerName)
                        If Not GISMap.Layers.SelectedLayer Is Nothing AndAlso TypeOf GISMap.Layers.SelectedLayer Is FeatureLayer AndAlso Not CType(GISMap.Layers.SelectedLayer, FeatureLayer).LabelLayer Is Nothing Then
                            Dim stationLayer As FeatureLayer = CType(GISMap.Layers.SelectedLayer, FeatureLayer)
                            stationLayer.ShowLabels = ApplicationSettings.GisPointLabelShow
                            stationLayer.LabelLayer.IsVisible = ApplicationSettings.GisPointLabelShow
                            mnuViewLabels.Checked = ApplicationSettings.GisPointLabelShow
                            tbLabels.Checked = ApplicationSettings.GisPointLabelShow
                        End If
                    End If
                End If
            End If

            ' Labels on the animation data layer are added only when point labels are enabled,
            ' with map collision detection turned on so overlapping labels are dropped.
            If Not AnimationInfo.dsData Is Nothing AndAlso Not AnimationInfo.DataLayer Is Nothing Then
                With GISMap
                    If ApplicationSettings.GisPointLabelShow Then
                        .CollisionDetection = True
                        AnimationInfo.DataLayer.AddLabels("", New Font("Arial", 8), Color.Black)
                    End If
                End With
            End If

            Dim stationsLayer As MapPointLayer = GetLayer(WRDBStationsLayerName)
            Dim lowColor As Color = Color.Red
            Dim highColor As Color = Color.Black
            GetPointColors(lowColor, highColor)
            ' Converts the opacity percentage to an alpha byte, e.g. 50% gives CInt(127.5) = 128.
            ' Gradient mode later replaces this color per category.
            lowColor = Color.FromArgb(CInt(ApplicationSettings.GisPointOpacity / 100 * 255), lowColor)
            Dim startValue, endValue As Integer
            Select Case Mode
                Case enumMode.OutputData
                    ' Output mode needs both the field reference and the layer found by name; if
                    ' either is missing, the Select block is left and nothing is drawn.
                    If Not (Not Me.WRDBStationsLayer Is Nothing And Not stationsLayer Is Nothing) Then
                        Exit Select
                    End If

                    Dim ps As PointScheme = Nothing

                    ' The point scheme is built only when points are part of the output. In
                    ' grid-only output ps stays Nothing and is never assigned, because the
                    ' assignment below checks the same condition.
                    If OutputOption <> clsApplicationSettings.enumGisOutputOption.Grid Then
                        startValue = 6
                        endValue = 24
                        GetPointSizes(startValue, endValue)
                        Dim numCurrent As Integer = AnimationInfo.NumCategories
                        Dim interval As Double
                        Dim startNum As Double
                        Dim fldName As String
                        Select Case Statistic()
                            Case enumStatistic.Num
                                ' The 0.0001 pad makes the top upper bound exceed the maximum, so
                                ' the largest value still passes the "< upper" test of the last
                                ' category.
                                interval = (AnimationInfo.MaxNum - AnimationInfo.MinNum) + 0.0001
                                startNum = AnimationInfo.MinNum
                            Case Else
                                interval = (AnimationInfo.MaxValue - AnimationInfo.MinValue) + 0.0001
                                startNum = AnimationInfo.MinValue
                        End Select

                        ps = New PointScheme()
                        With ps
                            .SuspendChangeEvent()
                            .SuspendEvents()
                            fldName = ""
                            Select Case Statistic()
                                Case enumStatistic.Num
                                    fldName = "NumResult"
                                Case enumStatistic.Min
                                    fldName = "MinResult"
                                Case enumStatistic.Max
                                    fldName = "MaxResult"
                                Case enumStatistic.Mean
                                    fldName = "AvgResult"
                                Case enumStatistic.Median
                                    fldName = "MedResult"
                                Case Else
                                    ' Any other statistic ends up in the Catch below: an error
                                    ' message is shown and the call still returns True.
                                    Throw New Exception("This statistic type is not supported.")
                            End Select
                            With .EditorSettings
                                .NumBreaks = numCurrent
                                .ClassificationType = ClassificationType.Quantities
                                .IntervalMethod = IntervalMethod.EqualInterval
                                .FieldName = fldName
                                .IntervalSnapMethod = IntervalSnapMethod.SignificantFigures
                            End With

                            Dim minSize As Double
                            Dim maxSize As Double
                            Dim tempsize As Double
                            Dim fmt As String
                            .ClearCategories()
                            ' Runs numCurrent + 1 times. With MinValue 0, MaxValue 10 and
                            ' numCurrent 5, the interval is 10.0001 and j = 0..4 give ranges
                            ' 0–2.00002 up to 8.00008–10.0001. With sizes 6 to 24, the symbols
                            ' grow from 6 to 24 in steps of 4.5. The extra pass j = 5 becomes the
                            ' null category.
                            For j = 0 To numCurrent
                                minSize = startNum + ((j * interval / numCurrent))
                                maxSize = startNum + (((j + 1) * interval / numCurrent))
                                tempsize = startValue + ((j * 1 / (numCurrent - 1)) * (endValue - startValue))
                                If ApplicationSettings.GisPointColor = clsApplicationSettings.enumGISPointColor.Gradient Then
                                    lowColor = GradientColor(((j * 1 / (numCurrent - 1))))
                                End If

                                Dim cpt As New PointCategory(lowColor, PointShape.Ellipse, tempsize)
                                cpt.Symbolizer.SetOutline(highColor, 1)
                                fmt = "N2"
                                ' Observation counts are whole numbers, so they are shown without
                                ' decimals; other statistics use two.
                                If cboStatistic.Text.Contains("Observations") Then fmt = "N0"
                                cpt.LegendText = String.Format("{0}-{1}", minSize.ToString(fmt), maxSize.ToString(fmt))

                                ' Bounds use the round-trip "R" format with the invariant culture,
                                ' so the filter keeps exact values and a dot decimal separator
                                ' whatever the user's locale. The legend text above is
                                ' culture-formatted for display only.
                                cpt.FilterExpression = String.Format("[{0}] >= {1} AND [{2}] < {3}", fldName,
                                                                   minSize.ToString("R", System.Globalization.CultureInfo.InvariantCulture), fldName,
                                                                   maxSize.ToString("R", System.Globalization.CultureInfo.InvariantCulture))
                                ' The last pass replaces its range category with an invisible,
                                ' legend-hidden one that matches null values. Stations with no
                                ' result for the current period therefore draw nothing.
                                If j = numCurrent Then
                                    cpt = New PointCategory(Color.Transparent, PointShape.Ellipse, 0.1)
                                    cpt.FilterExpression = String.Format("[{0}] IS NULL", fldName)
                                    cpt.Symbolizer.IsVisible = False
                                    cpt.LegendText = "<Null>"
                                    cpt.LegendItemVisible = False
                                End If
                                .AddCategory(cpt)
                            Next
                            .ResumeChangeEvent()
                            .ResumeEvents()
                        End With
                        RefreshLabels()
                    End If

                    ' The attribute table must be loaded before result columns can be written into
                    ' its rows below.
                    If CType(WRDBStationsLayer, FeatureLayer).DataSet.DataTable Is Nothing Then
                        CType(WRDBStationsLayer, FeatureLayer).DataSet.FillAttributes()
                    End If

                    If Not dtResults Is Nothing AndAlso Not dtResults.DefaultView Is Nothing Then
                        ' A ThisDate equal to the DateTime default (midnight of 1/1/0001) means no
                        ' period is set, so all results are shown. Otherwise only rows whose
                        ' MinDate falls in [ThisDate, NextDate) are kept.
                        If AnimationInfo.ThisDate = #12:00:00 AM# Then
                            dtResults.DefaultView.RowFilter = ""
                        Else
                            dtResults.DefaultView.RowFilter = String.Format("MinDate >= #{0}# And 
                                                                    MinDate < #{1}#", AnimationInfo.ThisDate.ToString(System.Globalization.CultureInfo.InvariantCulture), AnimationInfo.NextDate.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        End If
                        ' Find below searches on the sort column, so the view must be sorted by
                        ' Station_ID before any lookup.
                        dtResults.DefaultView.Sort = "Station_ID"

                        ' Each station row is matched on its second attribute column. Every
                        ' dtResults column after the first is copied by name, so the station table
                        ' must already have those columns. Stations with no match get DBNull in
                        ' all of them and so fall into the hidden null category.
                        For Each dr As DataRow In CType(WRDBStationsLayer, FeatureLayer).DataSet.DataTable.Rows
                            Dim rowNum As Integer = dtResults.DefaultView.Find(dr.Item(1))
                            Dim colName As String
                            For k = 1 To dtResults.Columns.Count - 1
                                colName = dtResults.Columns(k).ColumnName
                                If rowNum = -1 Then
                                    dr(colName) = DBNull.Value
                                Else
                                    dr(colName) = dtResults.DefaultView(rowNum)(k)
                                End If
                            Next
                        Next
                    End If

                    If OutputOption <> clsApplicationSettings.enumGisOutputOption.Grid Then
                        If CType(WRDBStationsLayer, FeatureLayer).FeatureSet.Features.Count > 0 Then
                            CType(WRDBStationsLayer, PointLayer).Symbology = ps
                            If Not WRDBStationsLayer.LabelLayer Is Nothing Then
                                WRDBStationsLayer.LabelLayer.IsVisible = ApplicationSettings.GisPointLabelShow
                            End If
                        End If
                    End If

                    ' The grid is recomputed whenever the output is not points-only. Its color
                    ' scheme is built only if RefreshGridAsync reports success, and contours are
                    ' added when the setting asks for them.
                    If OutputOption <> clsApplicationSettings.enumGisOutputOption.Pnts Then
                        If Await RefreshGridAsync(prog, ct) Then
                            CreateGridScheme(prog, ct)
                        End If

                        If ApplicationSettings.GisComputeContours Then
                            Await CreateContourLayer(False)
                        End If

                        GISMap.Update()
                        GISLegend.RefreshNodes()
                    Else
                        GISMap.Refresh()
                        GISLegend.RefreshNodes()
                        If CType(WRDBStationsLayer, FeatureLayer).FeatureSet.Features.Count > 0 Then
                            ' Invalidating vertices makes the point layer redraw with the newly
                            ' written attributes and scheme.
                            CType(WRDBStationsLayer, FeatureLayer).DataSet.InvalidateVertices()
                        End If
                        GISMap.Update()
                    End If
                    SelectLayer(WRDBStationsLayer)
                Case enumMode.DisplayStations, enumMode.SelectStations, enumMode.StationsList

                    If Not Me.WRDBStationsLayer Is Nothing Then ' if the shapefile is present in the map set colors for sites
                        Dim ps As New PointScheme()
                        With ps
                            .SuspendChangeEvent()
                            .SuspendEvents()
                            .ClearCategories()
                            .LegendText = "Station Type"
                            .AppearsInLegend = True

                            ' Item 0 of the station-type list is skipped because selecting index 0
                            ' means "all types": every type then gets a category, while any other
                            ' selection keeps only its own category. Each type's color comes from
                            ' DefaultLayerColor by its list position.
                            For k = 1 To cboStationType.Items.Count - 1
                                Dim psymb As New SimpleSymbol(DefaultLayerColor(k), PointShape.Triangle, 12)
                                psymb.UseOutline = True
                                psymb.OutlineColor = Color.White
                                psymb.OutlineWidth = 1
                                psymb.Angle = 90
                                Dim mp As New PointSymbolizer(psymb)
                                Dim mpc As New PointCategory(mp)
                                If cboStationType.Items.Item(k) = "<Null>" Then
                                    ' The "<Null>" entry has to match both missing and empty
                                    ' STAT_TYPE values.
                                    mpc.FilterExpression = "[STAT_TYPE] Is NULL Or [STAT_TYPE]=''"
                                Else
                                    mpc.FilterExpression = String.Format("[STAT_TYPE]='{0}'", cboStationType.Items.Item(k))
                                End If

                                mpc.LegendText = CStr(cboStationType.Items.Item(k))
                                mpc.LegendItemVisible = True
                                If cboStationType.SelectedIndex = 0 Or cboStationType.SelectedIndex = k Then
                                    .AddCategory(mpc)
                                End If
                            Next
                            .ResumeChangeEvent()
                            .ResumeEvents()
                        End With
                        CType(WRDBStationsLayer, PointLayer).Symbology = ps
                        CType(WRDBStationsLayer, FeatureLayer).ShowLabels = ApplicationSettings.GisPointLabelShow
                        ' The label filter uses the same expression as the category filter, so
                        ' labels appear only on stations of the shown type.
                        RefreshLabels(IIf(cboStationType.SelectedIndex = 0, "", IIf(cboStationType.Text = "<Null>", "[STAT_TYPE] Is NULL Or [STAT_TYPE]=''", String.Format("[STAT_TYPE]='{0}'", cboStationType.Text))))
                        GISMap.Refresh()
                    End If


                Case enumMode.Animate
                    ' Stays -1 when the linkage attribute is not in the data layer's table. The
                    ' ID-based linkage types then end the call with False, and Finally still
                    ' restores the controls.
                    Dim count As Integer = -1
                    If Not String.IsNullOrEmpty(AnimationInfo.DataLayerName) AndAlso Not AnimationInfo.DataLayer Is Nothing Then
                        If Not AnimationInfo.CurrentResults Is Nothing Then
                            count = GetFieldIndex(CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.DataTable, AnimationInfo.DataAttribute)
                            ' Feature i, DataTable row i and feature i of the station layer are
                            ' all addressed by the same index, so the two layers' features must be
                            ' in the same order.
                            For i = 0 To CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.Features.Count - 1
                                Dim dr As DataRow = CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.DataTable.Rows(i)
                                '1  Get data from Stations shapefile
                                Dim key As String = ""
                                Select Case AnimationInfo.DataLinkageType
                                    Case enumLinkageType.StationID, enumLinkageType.SegmentNum,
                                        enumLinkageType.Metadata
                                        If count = -1 Then
                                            Return False
                                        End If
                                        key = CStr(TestNull(dr.Item(count), ""))
                                    Case enumLinkageType.ParseIJK, enumLinkageType.IJKtoIJK
                                        key = String.Format("{0},{1}", TestNull(dr.Item("I"), ""), TestNull(dr.Item("J"), ""))
                                End Select
                                '2  If a layer is selected, then add that layer to the key
                                If cboLayer.Text <> "" Then
                                    key += ("," & cboLayer.Text)
                                End If
                                Dim result As Double = -1
                                AnimationInfo.CurrentResults.TryGetValue(key, result)
                                ' A result of -1, 0 or Single.MinValue is stored as DBNull. Any
                                ' other result is stored as text with five decimals.
                                dr("Result") = IIf(result = -1 Or result = 0 Or result = Single.MinValue, DBNull.Value, CDbl(result).ToString("0.00000"))

                                If Not WRDBStationsLayer Is Nothing Then
                                    ' Visibility uses result >= 0, so a station with result 0
                                    ' stays visible even though its stored Result is null.
                                    If result >= 0 Then
                                        CType(WRDBStationsLayer, FeatureLayer).SetVisible(CType(WRDBStationsLayer, FeatureLayer).DataSet.Features(i), True)
                                    Else
                                        CType(WRDBStationsLayer, FeatureLayer).SetVisible(CType(WRDBStationsLayer, FeatureLayer).DataSet.Features(i), False)
                                    End If
                                End If

                                ' Cancelling stops the attribute loop only; the status text,
                                ' polygons and vectors below are still refreshed.
                                If Me.IsCancelled Then
                                    Exit For
                                End If
                                If Not AnimationInfo.IsAnimating Then
                                    Dim showlabels As Boolean = ApplicationSettings.GisPointLabelShow And result >= 0
                                End If

                            Next

                        End If

                        ' Shows the frame's date so the user can follow the animation.
                        StatusText.Text = AnimationInfo.ThisDate.ToString(MyDateTimeFormat)

                        RefreshPolygons()
                        If AnimationInfo.DataShowVectors Then
                            RefreshVectors()
                        End If

                    End If

            End Select

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        Finally
            ' Reporting Nothing tells the progress handler that this redraw has finished; it runs
            ' on every exit path.
            prog.Report(Nothing)

            ' Station attributes written in output or station modes are saved back to the layer's
            ' data set. Animation frames are not saved, and neither is a layer that has been
            ' removed from the map or has no rows.
            If Not Mode = enumMode.Animate AndAlso Not Me.WRDBStationsLayer Is Nothing Then
                If GISMap.Layers.Contains(Me.WRDBStationsLayer) Then
                    If CType(Me.WRDBStationsLayer, FeatureLayer).DataSet.NumRows > 0 Then
                        CType(Me.WRDBStationsLayer, FeatureLayer).DataSet.Save()
                    End If
                End If
            End If
            AnimationInfo.IsRendering = False

            Dim enable As Boolean = True
            cboAggregation.Enabled = enable
            ' The statistic box is re-enabled only when an aggregation is selected, matching how
            ' it was disabled at the start.
            cboStatistic.Enabled = If(Me.Aggregate = enumAggregate.None, False, enable)
            cboVariable.Enabled = enable
            cboLayer.Enabled = enable
            cboStationType.Enabled = enable
            chkMoreCriteria.Enabled = enable
        End Try

        ' Reached after normal completion and also after a caught exception; only the explicit
        ' early returns give False.
        Return True
    End Function

#End Region


End Class
