' Links WRDB database results to the GIS map. SetExtentsAndReproject brings every reprojectable
' layer onto the map projection and frames the view, and SetPointStyle builds point symbols.
' SummarizeStationData builds one grouped SQL query from the aggregation choice, database type and
' extra filter criteria, and loads the result into dtResults. It then copies the summary columns
' into the stations layer's attribute table and works out the count, date and value ranges for the
' animation. SetTrackbarRange turns that date range into trackbar positions, reading the
' AnimationInfo.TimeUnits that SummarizeStationData sets just before, so the two must run in that
' order.
Imports WRDB.Data
Imports System.Threading
Imports DotSpatial.Symbology
Imports DotSpatial.Data
Imports DotSpatial.Controls
Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Data Members"

#End Region

#Region "Properties"


#End Region

#Region "GIS Routines"

    ''' <summary>Set the view extents from the GISMap to the max extents of the layers in the map and reprojects the layers so they are all using the same projection.</summary>
    ''' <remarks>Supplying a projection on a layer when it is added or created could avoid a the need to reproject it later on.  
    ''' However, The layer should also have a projection already assigned.  If these layers need to be reprojected, the ExecuteQuery subroutine
    ''' will need to be modified to account for this anytime we add a new WQ variable.</remarks>
    Private Sub SetExtentsAndReproject()
        Dim TheMap As Map = GISMap

        'Set module-level project projection to the map projection.
        modGIS.ProjectProjection = TheMap.Projection

        ' With no layers there is nothing to measure, so a fixed default window is used, chosen by
        ' whether the map projection is geographic (degrees) or in projected units.
        If TheMap.Layers.Count = 0 Then
            If TheMap.Projection.IsLatLon Then
                TheMap.ViewExtents = New Extent(-90, 35, -89, 36)
            Else
                TheMap.ViewExtents = New Extent(1000, 1000, 5000, 5000)
            End If
        Else

            'loop through each layer and set it to the same as the project spatial reference
            For Each Lyr As IMapLayer In TheMap.Layers
                ' Layers whose CanReproject is False keep their own coordinates, and only the
                ' others are brought onto the shared project projection.
                If CType(Lyr, IReproject).CanReproject Then CType(Lyr, IReproject).Reproject(modGIS.ProjectProjection)
            Next

            ' Zooms to all layers first, so if no feature layer has a non-empty extent the view
            ' stays at the full extent.
            TheMap.ZoomToMaxExtent()
            ' Narrows the view to the first feature layer, in layer order, that has a non-empty
            ' extent; raster or other layer types are passed over.
            For Each Lyr As IMapLayer In TheMap.Layers
                If TypeOf Lyr Is FeatureLayer Then
                    Dim TempExt As Extent = CType(Lyr, FeatureLayer).Extent
                    If TempExt.IsEmpty = False Then
                        TheMap.ViewExtents = TempExt
                        ' Pads the view by 5% of its height, for example 2 units when the extent
                        ' is 40 units tall, so points on the edge are not drawn against the
                        ' border.
                        TheMap.ViewExtents.ExpandBy(TheMap.ViewExtents.Height * 0.05)
                        Exit For
                    End If
                End If
            Next
        End If

        ' ActiveFeatureLayer is Nothing when no layer is active, in which case the vertex
        ' preparation, fast-draw states and selection setup are skipped.
        If ActiveFeatureLayer IsNot Nothing Then
            ActiveFeatureLayer.DataSet.InitializeVertices() 'Put this in to improve performance
            ActiveFeatureLayer.DataSet.InvalidateVertices() 'Put this in to improve performance
            ActiveFeatureLayer.AssignFastDrawnStates()
            ActiveFeatureLayer.SelectionEnabled = True
        End If

        TheMap.Refresh()
        TheMap = Nothing

    End Sub

    ''' <summary>Sets the PointSymbol of the passed feature layer according to the given parameters.</summary>
    Friend Sub SetPointStyle(ByRef Layer As MapPointLayer, PointShape As PointShape, PointSize As Integer, FillColor As Color,
                      OutlineColor As Color, Angle As Double, Opacity As Double)
        'Set the size so the legend reflects the selected size
        If Layer.Symbology.NumCategories > 0 Then
            ' Resizes the first symbol of the last legend category so the legend matches the new
            ' size, before the layer's symbolizer is replaced below.
            CType(Layer.Symbology.GetCategories()(Layer.Symbology.NumCategories - 1).Symbolizer, PointSymbolizer).Symbols(0).Size = New Size2D(PointSize, PointSize)
        End If

        ' A new single-symbol symbolizer is built each time, carrying the fill, shape, size,
        ' outline colour, angle and opacity passed in, with an outline of width 1.
        Dim Symbolizer As PointSymbolizer = New PointSymbolizer()
        Dim Symbol As SimpleSymbol = New SimpleSymbol(FillColor, PointShape, PointSize)
        Symbol.OutlineColor = OutlineColor
        Symbol.OutlineWidth = 1
        Symbol.UseOutline = True
        Symbol.Angle = Angle
        Symbol.Opacity = Opacity
        ' Clearing first leaves the symbolizer holding exactly the one symbol added next.
        Symbolizer.Symbols.Clear()
        Symbolizer.Symbols.Add(Symbol)
        Layer.Symbolizer = Symbolizer
    End Sub

#End Region

#Region "Aggregate Data and Update Stations Layer"

    ''' <summary>
    ''' The combo index is cast straight to enumStatistic, so the combo's item order must match the
    ''' enum's order; with nothing selected (-1) it falls back to Mean.
    ''' </summary>
    Private Function Statistic() As enumStatistic
        If Me.cboStatistic.SelectedIndex = -1 Then
            Statistic = enumStatistic.Mean
        Else
            Statistic = CType(Me.cboStatistic.SelectedIndex, enumStatistic)
        End If
    End Function

    ''' <summary>
    ''' Cancels every operation registered with the shared Cancellation object, then refreshes the
    ''' status display.
    ''' </summary>
    Private Sub StatusCancel_Click(sender As Object, e As EventArgs) Handles StatusCancel.Click
        Cancellation.CancelAll()
        WriteStatus()
    End Sub

    ''' <summary>Summarizes the results by grouping them based on the selected time span.  This information is 
    ''' stored in the dtResults datatable.  Then, the appropriate yearly fields in the stations layer are updated.</summary>
    ''' <param name="prog">An IProgress object that is used to report progress as the data are summarized.  The IProgress
    ''' will contain only a string message about the operation being performed.</param>
    ''' <param name="ct">A cancellation token that can be used to cancel the aggregation.</param>
    Friend Function SummarizeStationData(prog As IProgress(Of clsProgress), ct As CancellationToken) As Boolean
        ' Returns False only when the query fails to build dtResults; any exception is shown
        ' through frmError and the function still returns True.
        Try
            prog.Report(New clsProgress("Summarizing data...", False))

            Dim proj As clsProject = modGIS.WRDBProject

            ' Only OutputData mode does work here; any other mode leaves dtResults and
            ' AnimationInfo untouched and returns True.
            Select Case Mode
                Case enumMode.OutputData
                    Dim SGroup = ""
                    Dim WhereDateGroup = ""
                    ' Defaults that the aggregation cases below override; TimeStep stays 1 for
                    ' every case and later drives the trackbar step.
                    AnimationInfo.TimeUnits = enumTimeUnits.Day : AnimationInfo.TimeStep = 1
                    Select Case Aggregate
                        ' Period of record adds no grouping, so each station yields one row, and
                        ' the animation dates span the whole Date range.
                        Case Is = enumAggregate.POR
                            AnimationInfo.TimeUnits = enumTimeUnits.None
                            AnimationInfo.ThisDate = Date.MinValue : AnimationInfo.NextDate = Date.MaxValue
                        ' No aggregation groups by the raw Date_Time, giving one row per station
                        ' per distinct timestamp.
                        Case Is = enumAggregate.None : SGroup = ", Date_Time" : AnimationInfo.TimeUnits = enumTimeUnits.Hour
                        Case Is = enumAggregate.Hour
                            ' Hour groups on hour, day, month and year together so the same hour
                            ' on different days stays separate; SQLite has no EXTRACT, so STRFTIME
                            ' is used there.
                            Select Case proj.DB.DatabaseType
                                Case clsDB.enumDBType.SQLite
                                    SGroup = ", STRFTIME('%H',Date_Time), STRFTIME('%d',Date_Time), STRFTIME('%m',Date_Time), STRFTIME('%Y',Date_Time)"
                                Case Else
                                    SGroup = ", EXTRACT(HOUR from Date_Time), EXTRACT(DAY from Date_Time), EXTRACT(MONTH from Date_Time), EXTRACT(YEAR from Date_Time)"
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Hour
                        Case Is = enumAggregate.Day
                            Select Case proj.DB.DatabaseType
                                ' Each database dialect gets its own way of cutting Date_Time down
                                ' to the calendar date.
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.dBase, clsDB.enumDBType.MySQL
                                    SGroup = ", DATE(Date_Time)"
                                Case clsDB.enumDBType.SQL_Server
                                    SGroup = ", CONVERT(DATE,Date_Time)"
                                Case clsDB.enumDBType.SQLite
                                    SGroup = ", DATE(Date_Time)"
                                Case Else
                                    SGroup = ", EXTRACT(DATE from Date_Time)"
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Day
                        ' Month groups on the year as well, so January 2001 and January 2002 form
                        ' separate rows.
                        Case Is = enumAggregate.Month
                            Select Case proj.DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.dBase, clsDB.enumDBType.SQL_Server, clsDB.enumDBType.MySQL
                                    SGroup = ", MONTH(Date_Time), YEAR(Date_Time)"
                                Case clsDB.enumDBType.SQLite
                                    SGroup = ", STRFTIME('%m',Date_Time), STRFTIME('%Y',Date_Time)"
                                Case Else
                                    SGroup = ", EXTRACT(MONTH from Date_Time), EXTRACT(YEAR from Date_Time)"
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Month
                        ' Growing groups by year but keeps only rows whose month*100+day lies from
                        ' 315 to 1115, e.g. 15 March gives 3*100+15=315 and is kept, while 16
                        ' November gives 1116 and is dropped.
                        Case Is = enumAggregate.Growing
                            Select Case proj.DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.dBase, clsDB.enumDBType.SQL_Server, clsDB.enumDBType.MySQL
                                    SGroup = ", YEAR(Date_Time)"
                                    WhereDateGroup = String.Format(" AND MONTH(Date_Time) * 100 + DAY(Date_Time) >= {0} AND MONTH(Date_Time) * 100 + DAY(Date_Time) <= {1}",
                                                                   315, 1115)
                                Case clsDB.enumDBType.SQLite
                                    SGroup = ", STRFTIME('%Y',Date_Time)"
                                    WhereDateGroup = String.Format(" AND STRFTIME('%m',Date_Time) * 100 + STRFTIME('%d',Date_Time) >= {0} AND STRFTIME('%m',Date_Time) * 100 + STRFTIME('%d',Date_Time) <= {1}",
                                                                   315, 1115)
                                Case Else
                                    SGroup = ", EXTRACT(YEAR from Date_Time)"
                                    WhereDateGroup = String.Format(" AND EXTRACT(MONTH FROM Date_Time) * 100 + EXTRACT(DAY FROM Date_Time) >= {0} AND EXTRACT(MONTH FROM Date_Time) * 100 + EXTRACT(DAY FROM Date_Time) <= {1}",
                                                                   315, 1115)
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Year
                        Case enumAggregate.Annual
                            Select Case proj.DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.dBase, clsDB.enumDBType.SQL_Server, clsDB.enumDBType.MySQL
                                    SGroup = ", YEAR(Date_Time)"
                                Case clsDB.enumDBType.SQLite
                                    SGroup = ", STRFTIME('%Y',Date_Time)"
                                Case Else
                                    SGroup = ", EXTRACT(YEAR from Date_Time)"
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Year
                    End Select

                    'Add where condition for more criteria
                    Dim Where = ""
                    ' A MoreCriteria whose text is "None" adds no filters; every added condition
                    ' starts with " AND " because it is appended after the fixed WHERE clauses of
                    ' the query.
                    If (MoreCriteria IsNot Nothing AndAlso MoreCriteria.ToString <> "None") Then
                        With MoreCriteria
                            Where = ""
                            ' Date limits are only added when they differ from the sentinel
                            ' defaults in clsMoreCriteria, and the same holds for depth and width
                            ' below.
                            If .MinDate <> clsMoreCriteria.MinDateValue Then Where &= " AND Date_Time>=" & modGIS.WRDBProject.DB.SQLDateTime(.MinDate)
                            If .MaxDate <> clsMoreCriteria.MaxDateValue Then Where &= " AND Date_Time<=" & modGIS.WRDBProject.DB.SQLDateTime(.MaxDate)
                            ' Choose pairs depth (I=1) with Depth_M and width (I=2) with LEW_Pct,
                            ' e.g. a MinDepth of 2 appends " AND Depth_M>=2".
                            For I = 1 To 2
                                If Choose(I, .MinDepth, .MinWidth) <> clsMoreCriteria.MinValue Then Where &= " AND " & Choose(I, "Depth_M", "LEW_Pct") & ">=" & Choose(I, .MinDepth, .MinWidth)
                                If Choose(I, .MaxDepth, .MaxWidth) <> clsMoreCriteria.MaxValue Then Where &= " AND " & Choose(I, "Depth_M", "LEW_Pct") & "<=" & Choose(I, .MaxDepth, .MaxWidth)
                            Next
                            ' Turns each of the five code lists into an IN list of values quoted
                            ' by SQLTextString, skipping blank entries.
                            For Z = 1 To 5
                                Dim StringCodes = ""
                                Dim lst As List(Of String) = Choose(Z, .lstCCodes, .lstLCodes, .lstQCodes, .lstSCodes, .lstStationTypes)
                                For Each Item In lst
                                    If Item <> "" Then StringCodes &= IIf(StringCodes = "", "", ",") & modGIS.WRDBProject.DB.SQLTextString(Item)
                                Next
                                Dim FieldName As String = Choose(Z, "CCode", "LCode", "QCode", "SCode", "Stations.Station_Type")
                                ' A blank entry in the list adds the IS NULL test, e.g. a list
                                ' holding "A" and "" gives " AND (CCode IN (quoted A) OR CCode IS
                                ' NULL)"; a list holding only "" gives just the IS NULL test.
                                If lst.Contains("") Then 'If tlpNone selected, then we want to include both the empty double-quotes AND nulls in the sql
                                    If StringCodes = "" Then
                                        Where &= String.Format(" AND {0} IS NULL", FieldName)
                                    Else
                                        Where &= String.Format(" AND ({0} IN ({1}) OR {2} IS NULL)", FieldName, StringCodes, FieldName)
                                    End If
                                ElseIf StringCodes <> "" Then
                                    Where &= String.Format(" AND {0} IN ({1})", FieldName, StringCodes)
                                End If
                            Next
                        End With
                    End If

                    'Get summarized result and active stations that have data for the selected time span.
                    Dim PCode As String = Extensions_String.SplitString(cboVariable.Text, DashSeparator, False, True)(0)
                    ' Yields one row per station per group key, with columns in a fixed order:
                    ' Station_ID, NumResult, MinResult, MaxResult, AvgResult, MedResult (only when
                    ' the database offers MEDIAN), MinDate and MaxDate. The copy into the stations
                    ' layer below depends on that order. Rows dated on or before 1900-01-01 and
                    ' rows with out-of-range latitude or longitude are excluded.
                    Dim SSelect As String = String.Format("SELECT Dta.Station_ID AS Station_ID, " & vbCrLf &
                                            "COUNT(Result) AS NumResult, " & vbCrLf &
                                            "MIN(Result) AS MinResult, " & vbCrLf &
                                            "MAX(Result) AS MaxResult, " & vbCrLf &
                                            "{0} AS AvgResult," & vbCrLf &
                                            "{1}" & vbCrLf &
                                            "MIN(Date_Time) AS MinDate, " & vbCrLf &
                                            "MAX(Date_Time) AS MaxDate " & vbCrLf &
                                                        "FROM {2} Dta " & vbCrLf &
                                                        "LEFT OUTER JOIN {3} Stations " & vbCrLf &
                                                        "     ON Dta.Station_ID=Stations.Station_ID " & vbCrLf &
                                                        "WHERE Dta.Station_ID IS NOT NULL AND" & vbCrLf &
                                                        "     PCode={4} AND " & vbCrLf &
                                                        "     Date_Time IS NOT NULL {5} AND " & vbCrLf &
                                                        "     Result IS NOT NULL AND " & vbCrLf &
                                                        "     Date_Time>{6} AND " & vbCrLf &
                                                        "     Latitude BETWEEN -90 AND 90 AND " & vbCrLf &
                                                        "     Longitude BETWEEN -180 AND 180 " & vbCrLf &
                                                        "     {7}" & vbCrLf &
                                            "GROUP BY Dta.Station_ID{8}" & vbCrLf &
                                            "ORDER BY Dta.Station_ID, MinDate",
                                            proj.DB.SQLAvgRound("Result"),
                                            IIf(proj.DB.GetAggregateFunctions.Contains("MEDIAN(fld)"), String.Format("MEDIAN(Result) AS MedResult,{0}", vbCr), ""),
                                            modGIS.TempData, modGIS.WRDBProject.FullTableName(clsProject.enumTableTypes.Stations), proj.DB.SQLTextString(PCode), WhereDateGroup, proj.DB.SQLDateTime(New Date(1900, 1, 1)), Where, SGroup)
                    ' The animation controls are disabled while the query runs; if CreateDataTable
                    ' fails the function returns here and they stay disabled.
                    tbAnimNext.Enabled = False : tbAnimPrev.Enabled = False : tbAnimBeg.Enabled = False : tbAnimEnd.Enabled = False : trkAnim.Enabled = False
                    If proj.DB.CreateDataTable(dtResults, SSelect) = False Then Return False
                    tbAnimNext.Enabled = True : tbAnimPrev.Enabled = True : tbAnimBeg.Enabled = True : tbAnimEnd.Enabled = True : trkAnim.Enabled = True

                    ' The key is Station_ID plus MinDate because a station has one row for each
                    ' time group.
                    dtResults.PrimaryKey = {dtResults.Columns("Station_ID"), dtResults.Columns("MinDate")}

                    'Fill active stations layer with result and stations data.  Need to do this here
                    'in case the animation is canceled so we can still search the stations layer for the new
                    'reduced datset.
                    If WRDBStationsLayer IsNot Nothing AndAlso GISMap.Layers.Contains(WRDBStationsLayer) Then
                        ' Keying on Station_ID lets Rows.Find locate the layer row for each result
                        ' row.
                        WRDBStationsLayer.DataSet.DataTable.PrimaryKey = {WRDBStationsLayer.DataSet.DataTable.Columns("Station_ID")}
                        Dim NumResultIndex = WRDBStationsLayer.DataSet.DataTable.Columns.IndexOf("NumResult")
                        ' Rows come ordered by Station_ID and then MinDate, so when a station has
                        ' several groups each later one overwrites the earlier, and the layer ends
                        ' up with the station's latest group. Result stations that are not in the
                        ' layer are skipped.
                        For Each dr As DataRow In dtResults.Rows
                            Dim drStation As DataRow = WRDBStationsLayer.DataSet.DataTable.Rows.Find(dr("Station_ID"))
                            If drStation IsNot Nothing Then
                                'Just copy all of the values from dtresults into the active layer, assuming
                                'dtResults comes before all records in the layer so we don't overwrite any values in the layer.
                                For I = 1 To dtResults.Columns.Count - 1
                                    Dim StationItems As Object() = drStation.ItemArray
                                    ' Copies six values from result index 1 into the layer
                                    ' starting at its NumResult column. Without MEDIAN these are
                                    ' NumResult through MaxDate; with MEDIAN the sixth is
                                    ' MedResult and MaxDate is left out. The layer's columns must
                                    ' follow the same order.
                                    Array.Copy(dr.ItemArray, 1, StationItems, NumResultIndex, 6) 'Index of NumResults is assumed to be 1 so the array starts with result
                                    drStation.ItemArray = StationItems
                                Next
                            End If
                        Next
                        ' Persists the updated attribute values through the layer's dataset.
                        WRDBStationsLayer.DataSet.Save()
                    End If

                    'Run animation for View Results data with one specific param with specified aggregation level that can show trend.
                    Dim StatField As String = ""
                    ' StatField names the dtResults column for the chosen statistic and is only
                    ' read by the StatRange scaling option.
                    Select Case Statistic()
                        Case enumStatistic.Mean : StatField = "AvgResult"
                        Case enumStatistic.Min : StatField = "MinResult"
                        Case enumStatistic.Max : StatField = "MaxResult"
                        Case enumStatistic.Median : StatField = "MedResult"
                    End Select

                    'Set animation info
                    Dim MaxNum As Integer, MinNum As Integer
                    Dim MaxDate As Date, MinDate As Date
                    Dim MaxValue As Double, MinValue As Double
                    ' With no result rows, the counts, dates and values keep their defaults (zero
                    ' and Date.MinValue), and those defaults flow into AnimationInfo and
                    ' SetTrackbarRange.
                    If dtResults.Rows.Count > 0 Then
                        ' For SQLite the minimum and maximum are read by sorting the default view
                        ' and taking its first and last rows, in place of DataTable.Compute.
                        If modGIS.WRDBProject.DB.DatabaseType = clsDB.enumDBType.SQLite Then
                            Dim DV As DataView = dtResults.DefaultView
                            DV.Sort = "NumResult"
                            MinNum = DV(0)("NumResult") : MaxNum = DV(DV.Count - 1)("NumResult")
                            DV.Sort = "MinDate"
                            MinDate = DV(0)("MinDate") : DV.Sort = "MaxDate"
                            MaxDate = DV(DV.Count - 1)("MaxDate")
                            ' The period-of-record aggregation always scales to the full data
                            ' range, whatever ScalingOption says.
                            If Aggregate = enumAggregate.POR Then
                                DV.Sort = "MinResult"
                                MinValue = DV(0)("MinResult") : DV.Sort = "MaxResult"
                                MaxValue = DV(DV.Count - 1)("MaxResult")
                            Else
                                ' DataRange and DataLog use the lowest minimum and highest maximum
                                ' over all groups, StatRange uses the span of the chosen
                                ' statistic's column, and Threshold takes the user's limits,
                                ' filling any NaN limit from the data.
                                Select Case AnimationInfo.ScalingOption
                                    Case enumScalingOption.DataRange, enumScalingOption.DataLog
                                        DV.Sort = "MinResult"
                                        MinValue = DV(0)("MinResult") : DV.Sort = "MaxResult"
                                        MaxValue = DV(DV.Count - 1)("MaxResult")
                                    Case enumScalingOption.StatRange
                                        DV.Sort = StatField
                                        MinValue = DV(0)(StatField) : MaxValue = DV(DV.Count - 1)(StatField)
                                    Case enumScalingOption.Threshold
                                        MinValue = AnimationInfo.MinThresholdValue : MaxValue = AnimationInfo.MaxThresholdValue
                                        ' In a single-line If, every statement after Then, across
                                        ' the colons, runs only when the condition holds.
                                        If Double.IsNaN(MinValue) Then DV.Sort = "MinResult" : MinValue = DV(0)("MinResult")
                                        If Double.IsNaN(MaxValue) Then DV.Sort = "MaxResult" : MaxValue = DV(DV.Count - 1)("MaxResult")
                                End Select
                            End If
                            DV = Nothing
                        Else
                            ' Compute returns Object, which the implicit conversion turns into the
                            ' Integer, Date or Double it is assigned to.
                            MinNum = dtResults.Compute("MIN(NumResult)", "")
                            MaxNum = dtResults.Compute("MAX(NumResult)", "")
                            MinDate = dtResults.Compute("MIN(MinDate)", "")
                            MaxDate = dtResults.Compute("MAX(MaxDate)", "")
                            If Aggregate = enumAggregate.POR Then
                                MinValue = dtResults.Compute("MIN(MinResult)", "")
                                MaxValue = dtResults.Compute("MAX(MaxResult)", "")
                            Else
                                Select Case AnimationInfo.ScalingOption
                                    Case enumScalingOption.DataRange, enumScalingOption.DataLog
                                        MinValue = dtResults.Compute("MIN(MinResult)", "")
                                        MaxValue = dtResults.Compute("MAX(MaxResult)", "")
                                    Case enumScalingOption.StatRange
                                        MinValue = dtResults.Compute("MIN(" & StatField & ")", "")
                                        MaxValue = dtResults.Compute("MAX(" & StatField & ")", "")
                                    Case enumScalingOption.Threshold
                                        MinValue = AnimationInfo.MinThresholdValue : MaxValue = AnimationInfo.MaxThresholdValue
                                        If Double.IsNaN(MinValue) Then MinValue = dtResults.Compute("MIN(MinResult)", "")
                                        If Double.IsNaN(MaxValue) Then MaxValue = dtResults.Compute("MAX(MaxResult)", "")
                                End Select
                            End If
                        End If
                    End If

                    'Set min and max and step size on track bar
                    With AnimationInfo
                        ' The value and count ranges are kept in AnimationInfo for the animation
                        ' code to use.
                        .MinValue = MinValue : .MaxValue = MaxValue
                        .MinNum = MinNum : .MaxNum = MaxNum
                    End With
                    ' Must run after AnimationInfo.TimeUnits has been set above, because
                    ' SetTrackbarRange picks its units from it.
                    SetTrackbarRange(MinDate, MaxDate)
                    'Update time step boxes on map
                    Me.SetAnimationTimeStep()
            End Select
            proj = Nothing

        Catch ex As Exception
            ' Errors are shown to the user instead of being thrown, so callers only see the
            ' Boolean result.
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        Finally
            ' Reporting Nothing marks the end of the progress message on every path, including
            ' errors.
            prog.Report(Nothing)
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Sets the animation's first and last dates for the aggregation, and the trackbar's range and step in the time units
    ''' that SetAnimationTimeStep reads it by.
    ''' </summary>
    Private Sub SetTrackbarRange(MinDate As Date, MaxDate As Date)
        With AnimationInfo
            ' Snaps the data range to whole periods, e.g. data from 2003-06-10 to 2005-02-01 under
            ' Annual gives 2003-01-01 to 2006-01-01.
            Select Case Aggregate
                Case enumAggregate.Growing, enumAggregate.Annual
                    .MinDate = New Date(MinDate.Year, 1, 1)
                    .MaxDate = New Date(MaxDate.Year + 1, 1, 1)
                Case enumAggregate.Day
                    .MinDate = MinDate.Date : .MaxDate = MaxDate.Date
                Case enumAggregate.Month
                    .MinDate = New Date(MinDate.Year, MinDate.Month, 1)
                    .MaxDate = New Date(MaxDate.Year, MaxDate.Month, 1)
                Case Else
                    .MinDate = MinDate : .MaxDate = MaxDate
            End Select

            ' TimeStep is 1 as set by SummarizeStationData, so each trackbar move is one time
            ' unit.
            trkAnim.SmallChange = .TimeStep : trkAnim.LargeChange = .TimeStep
            trkAnim.Minimum = 0
            Select Case .TimeUnits
                ' Fractional totals are rounded when assigned to the Integer Maximum.
                Case enumTimeUnits.Minute : trkAnim.Maximum = .MaxDate.Subtract(.MinDate).TotalMinutes
                Case enumTimeUnits.Hour : trkAnim.Maximum = .MaxDate.Subtract(.MinDate).TotalHours
                Case enumTimeUnits.Day : trkAnim.Maximum = .MaxDate.Subtract(.MinDate).TotalDays
                ' A month is counted as 30 days, e.g. January 2004 to January 2005 is 366/30 =
                ' 12.2, which rounds to 12.
                Case enumTimeUnits.Month : trkAnim.Maximum = New Date(.MaxDate.Year, .MaxDate.Month, 1).Subtract(New Date(.MinDate.Year, .MinDate.Month, 1)).TotalDays / 30
                ' Subtracts 1 because MaxDate was pushed to 1 January after the last data year,
                ' e.g. 2003 to 2006 gives 2, i.e. positions 0 to 2 for 2003, 2004 and 2005.
                Case enumTimeUnits.Year : trkAnim.Maximum = .MaxDate.Year - .MinDate.Year - 1
                ' Period of record has a single position, so the trackbar cannot move.
                Case enumTimeUnits.None : trkAnim.Maximum = 0
            End Select
        End With
    End Sub

#End Region

End Class
