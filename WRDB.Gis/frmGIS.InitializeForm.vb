' Prepares the GIS form after a project loads, all inside one cancellation source built from
' Cancellation. First, depending on Mode, it fills the station-type, statistic, variable and
' aggregation pickers and their matching menu drop-downs. The values come from the project
' database or from the supplied station list. Next it applies a settings file (a stored auto-load
' path in animation mode, or LoadFile) or falls back to defaults and the full map extent, then
' resets animation. Last it builds the station, clipping and grid layers the mode needs, ends
' progress reporting and activates the select tool.
Imports DotSpatial.Controls
Imports DotSpatial.Symbology
Imports Microsoft.VisualBasic.Devices
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Controls
Imports ZedGraph
Imports DotSpatial.Projections
Imports System.IO
Imports DotSpatial.Data
Imports DotSpatial.Symbology.Forms
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Data.Common
Imports NetTopologySuite.Geometries
Imports NetTopologySuite.Geometries.Prepared
Imports DotSpatial.Serialization
Imports DotSpatial.Analysis

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    'Initializes a loaded project 
    Private Async Function InitializeFormAsync(prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)

        ' cts.Token is passed to the station refresh, station summary and grid-scheme calls, while
        ' the other awaited calls take ct. The source is disposed when the method leaves, whether
        ' by return or by exception.
        Using cts As New CancellationTokenSourceEx(Cancellation)
            Select Case Mode
                Case enumMode.SelectStations, enumMode.StationsList
                    cboStationType.Visible = True
                    cboStationType.Items.Add("All Stations")
                    ' Station types are gathered only once. When WRDBStationTypes already holds
                    ' entries from an earlier call, they are sorted and reused without querying
                    ' again.
                    If WRDBStationTypes.Count = 0 Then
                        Dim lstTypes As New List(Of String)
                        If Mode = enumMode.StationsList Then
                            For Each sStation As String In StationList
                                ' Each StationList entry is tab-delimited, with the station type
                                ' in its third field. Empty types and repeats are skipped, so
                                ' types A, B, A and empty give the list A, B.
                                Dim sType As String = sStation.Split(vbTab)(2)
                                If sType <> "" And Not lstTypes.Contains(sType) Then
                                    lstTypes.Add(sType)
                                End If
                            Next
                        Else
                            Dim sql As String
                            ' Quick list offers every distinct type in the Stations table.
                            ' Otherwise the join on Station_ID limits the list to types of
                            ' stations that have rows in the active data table.
                            If ApplicationSettings.GisQuickList Then
                                sql = String.Format("SELECT DISTINCT Station_Type FROM {0} STATIONS", WRDBProject.FullTableName(clsProject.enumTableTypes.Stations))
                            Else
                                sql = String.Format("SELECT DISTINCT Station_Type FROM {0} STATIONS, {1} Dta WHERE STATIONS.STATION_ID=Dta.STATION_ID", WRDBProject.FullTableName(clsProject.enumTableTypes.Stations), WRDBProject.FullTableName(ActiveTableName))
                            End If
                            Using cn As DbConnection = WRDBProject.DB.CreateConnection()
                                Await cn.OpenAsync()
                                Using dr As DbDataReader = Await WRDBProject.DB.ExecuteReaderAsync(sql, cn)
                                    ' Null types are dropped here. DISTINCT in the query already
                                    ' removes repeats, so no Contains check is needed on this
                                    ' path.
                                    While dr IsNot Nothing AndAlso Await dr.ReadAsync()
                                        ct.ThrowIfCancellationRequested()
                                        If Not dr.IsDBNull(0) Then lstTypes.Add(dr.GetString(0))
                                    End While
                                End Using
                            End Using
                        End If
                        ' The sorted list fills the combo after All Stations and also replaces
                        ' WRDBStationTypes, which sends later calls down the cached branch.
                        lstTypes.Sort()
                        cboStationType.Items.AddRange(lstTypes.ToArray)
                        With WRDBStationTypes
                            .Clear()
                            .AddRange(lstTypes.ToArray)
                        End With
                    Else
                        WRDBStationTypes.Sort()
                        cboStationType.Items.AddRange(WRDBStationTypes.ToArray)
                    End If
                    ' A <Null> choice is appended after the sorted types only when at least one
                    ' station has no type. Index 0 then selects All Stations.
                    If CInt(Await WRDBProject.DB.ExecuteScalarAsync(String.Format("SELECT COUNT(*) FROM {0} Stations WHERE Station_Type IS NULL", WRDBProject.FullTableName(clsProject.enumTableTypes.Stations)))) > 0 Then
                        cboStationType.Items.Add("<Null>")
                    End If
                    cboStationType.SelectedIndex = 0

                Case enumMode.AreaOfInterest
                    mnuDataStatistic.Visible = False

                Case enumMode.SelectPolygons

                Case enumMode.OutputData, enumMode.Animate
                    Dim lstStats As String() = {"Count", "Minimum", "Maximum", "Mean"}
                    ' Median is offered only when the database reports a MEDIAN aggregate (or, with
                    ' no project, for the data file), so the list holds four or five entries.
                    If WRDBProject Is Nothing OrElse WRDBProject.DB.GetAggregateFunctions().Contains("MEDIAN(fld)") Then
                        lstStats = lstStats.Append("Median").ToArray
                    End If
                    cboStatistic.Items.Clear()
                    cboStatistic.Items.AddRange(lstStats)
                    ' Index 3 is Mean, and it stays the default whether or not Median was appended
                    ' after it.
                    cboStatistic.SelectedIndex = 3
                    With mnuDataStatistic.DropDownItems
                        .Clear()
                        For Each sStat As String In lstStats
                            .Add(sStat)
                        Next
                    End With
                    ' The menu drop-down is rebuilt from the same array, so each menu position
                    ' matches the combo index passed in here.
                    CheckDropDownItem(mnuDataStatistic, cboStatistic.SelectedIndex)
                    If Mode = enumMode.OutputData Then
                        Dim sql As String = ""
                        If ApplicationSettings.GisQuickList Then
                            sql = String.Format("Select PCode,Anal_Name FROM {0} PCodes ORDER BY PCode", WRDBProject.FullTableName(clsProject.enumTableTypes.PCodes))
                        Else
                            ' Without quick list, only PCodes that occur in TempData for stations
                            ' with latitude from -90 to 90 and longitude from -180 to 180 are
                            ' offered. The left join on PCodes keeps codes that have no analyte
                            ' name.
                            sql = String.Format("Select DISTINCT Dta.PCode, PCodes.Anal_Name" & vbCrLf &
                                                "FROM ({0} Dta " & vbCrLf &
                                                "LEFT OUTER JOIN {1} STATIONS ON Dta.Station_ID=Stations.Station_ID " & vbCrLf &
                                                "LEFT OUTER JOIN {2} PCODES ON Dta.PCode=PCodes.PCode) " & vbCrLf &
                                                "WHERE" & vbCrLf &
                                                "    Latitude BETWEEN -90 AND 90 AND " & vbCrLf &
                                                "    Longitude BETWEEN -180 AND 180" & vbCrLf &
                                                "ORDER BY Dta.PCode", TempData, WRDBProject.FullTableName(clsProject.enumTableTypes.Stations), WRDBProject.FullTableName(clsProject.enumTableTypes.PCodes))
                        End If
                        Dim lstVariables As New List(Of String)
                        Dim lstMenuItems As New List(Of ToolStripMenuItem)
                        prog.Report(New clsProgress("Compiling data...", False))
                        ' Items are collected first and added with a single AddRange while layout
                        ' is suspended, instead of one relayout per item.
                        cboVariable.SuspendLayout()
                        For Each row As Object() In WRDBProject.DB.GetRecordList(sql)
                            ct.ThrowIfCancellationRequested()
                            If Not IsDBNull(row(0)) Then
                                Dim sVariable As String = CStr(row(0))
                                ' A label is the PCode alone, or PCode, DashSeparator and analyte
                                ' name when a name exists. For example, PCode TEMP with name
                                ' Temperature becomes TEMP, the separator, then Temperature. Rows
                                ' with a null PCode are skipped.
                                If Not IsDBNull(row(1)) Then sVariable &= DashSeparator & row(1)
                                lstVariables.Add(sVariable)
                                lstMenuItems.Add(New ToolStripMenuItem(sVariable))
                            End If
                        Next
                        cboVariable.Items.AddRange(lstVariables.ToArray)
                        mnuDataVariable.DropDownItems.AddRange(lstMenuItems.ToArray)
                        cboVariable.ResumeLayout()
                        ' In output mode the layer picker and its label are hidden.
                        lblLayer.Visible = False
                        cboLayer.Visible = False
                    End If
                    If cboVariable.Items.Count > 0 Then
                        cboVariable.SelectedIndex = 0
                        CheckDropDownItem(mnuDataVariable, 0)
                    End If
                    With cboAggregation.Items
                        .Clear()
                        ' Because the condition begins with True, None is added in both modes,
                        ' which keeps Period of Record at index 1 everywhere below.
                        If True Or Mode = enumMode.Animate Then .Add("None")
                        .Add("Period of Record")
                        .Add("Hour")
                        .Add("Day")
                        .Add("Month")
                        .Add("Growing Season")
                        .Add("Annual")
                    End With
                    ' Animation starts with no aggregation (index 0) and output data with Period
                    ' of Record (index 1). ResetAggregate is called after this selection is made.
                    cboAggregation.SelectedIndex = IIf(Mode = enumMode.Animate, 0, 1)
                    ResetAggregate()
                    If Mode = enumMode.Animate Then
                        mnuAggregateNone.Visible = True
                        CheckDropDownItem(mnuDataAggregation, 0)
                    Else
                        mnuAggregateNone.Visible = False
                        CheckDropDownItem(mnuDataAggregation, 1)
                    End If
                    ' The animation panel is disabled only when Aggregate is POR.
                    tblAnim.Enabled = Not (Aggregate = enumAggregate.POR)
                    ' AnimationInfo.Speed is used as a drop-down index and checks the same entry
                    ' in the view menu and in the toolbar speed button.
                    CheckDropDownItem(mnuViewAnimateSpeed, AnimationInfo.Speed)
                    CheckDropDownItem(tbAnimSpeed, AnimationInfo.Speed)

                Case enumMode.DisplayStations
                    cboStationType.Visible = True
                    cboStationType.Items.Add("All Stations")
                    ' Unlike the selection modes, display mode queries station types on every call
                    ' and neither reads nor updates WRDBStationTypes.
                    Dim lstStationTypes = Await WRDBProject.DB.GetRecordListAsync("Stations", "Station_Type", "", ct)
                    lstStationTypes.Sort()
                    cboStationType.Items.AddRange(lstStationTypes.ToArray)
                    Dim nStations = CInt(Await WRDBProject.DB.ExecuteScalarAsync(String.Format("SELECT COUNT(*) FROM {0} Stations WHERE Station_Type IS NULL", WRDBProject.FullTableName(clsProject.enumTableTypes.Stations)), ct))
                    ct.ThrowIfCancellationRequested()
                    If nStations > 0 Then cboStationType.Items.Add("<Null>")
                    cboStationType.SelectedIndex = 0

            End Select
            ' The drop-down shows every statistic up to 25 rows, and at least one row even when
            ' empty; with five statistics it shows five.
            cboStatistic.MaxDropDownItems = Math.Min(25, Math.Max(1, cboStatistic.Items.Count))
            cboVariable.MaxDropDownItems = 15

            ' Set only when a settings file is applied. Output mode then skips summarizing station
            ' data below.
            Dim bLoadedSettings As Boolean = False

            If LoadLast Then
                Dim sAutoFilename As String = ""
                If sAutoFilename = "" Then
                Else
                    Await SettingsLoadAsync(sAutoFilename, False, prog, ct)
                    ct.ThrowIfCancellationRequested()
                    Await ResetAnimationAsync()
                    Await RefreshStationsAsync(prog, cts.Token)
                End If
            Else
                Select Case Mode
                    Case enumMode.Animate
                        ' If an available project is assigned, try to load settings automatically
                        Dim sAutoFilename As String = GetSetting("WRDB6", "AutoLoad", "Animation")

                        If Not String.IsNullOrWhiteSpace(sAutoFilename) Then
                            LoadFile = sAutoFilename
                        End If
                End Select
                ' LoadFile is first tried as a settings file. If no such file exists, it is
                ' treated as a basemap name and selected when cboLayerBasemap lists it; otherwise
                ' a warning is shown.
                If LoadFile <> "" Then
                    If My.Computer.FileSystem.FileExists(LoadFile) Then
                        Await SettingsLoadAsync(LoadFile, True, prog, ct)
                        bLoadedSettings = True
                    Else
                        If cboLayerBasemap.Items.Contains(LoadFile) Then
                            cboLayerBasemap.Text = LoadFile
                        Else
                            Call WarningMsg($"The specified basemap file ({LoadFile.Replace("\", "\\")}) could not be found.", "", Nothing, False, "WRDB Warning")
                        End If
                    End If
                Else
                    ' With nothing to load, the aggregation default is set again and the map zooms
                    ' to its maximum extent.
                    cboAggregation.SelectedIndex = IIf(Mode = enumMode.Animate, 0, 1)
                    GISMap.ZoomToMaxExtent()
                End If
                ' Animation is reset after any settings have been applied.
                Await ResetAnimationAsync()
            End If
            Select Case Mode
                Case enumMode.DisplayStations, enumMode.SelectStations
                    Await CreateStationsLayer(Nothing, prog, ct)
                    ct.ThrowIfCancellationRequested()
                Case enumMode.OutputData
                    If Not bLoadedSettings Then
                        ' Station data is summarized before the stations layer is created, but
                        ' only when no settings file was loaded.
                        Await SummarizeStationDataAsync(prog, cts.Token)
                    End If

                    Await CreateStationsLayer(Nothing, prog, ct)
                    ct.ThrowIfCancellationRequested()
                    If OutputOption <> clsApplicationSettings.enumGisOutputOption.Pnts Then
                        ' For any output other than points, the clipping layer is added once,
                        ' skipped if already present, and moved to the bottom of the layer stack.
                        ' The grid layer and its color scheme are then built.
                        If ApplicationSettings.GisClippingLayerFilename <> "" AndAlso
                                       GetLayer(ApplicationSettings.GisClippingLayerFilename) Is Nothing Then
                            If AddLayer(ApplicationSettings.GisClippingLayerFilename, Nothing, True) Then
                                MoveLayerBottom(GetLayer(ApplicationSettings.GisClippingLayerFilename))
                            End If
                        End If
                        Await CreateGridLayer(prog, ct)
                        prog.Report(New clsProgress("Creating grid color scheme...", False))
                        CreateGridScheme(prog, cts.Token)

                    End If
                    ' Grid-only output hides the station points and their legend entry.
                    If OutputOption = clsApplicationSettings.enumGisOutputOption.Grid Then
                        WRDBStationsLayer.IsVisible = False
                        WRDBStationsLayer.LegendItemVisible = False
                    End If
                    If OutputOption <> clsApplicationSettings.enumGisOutputOption.Pnts Then
                        tbLegend.PerformClick()
                    End If

                    LegendCollapse_Expand_All(True)
                    ' The grid layer is selected for grid output and the stations layer otherwise.
                    GISMap.Layers.SelectedLayer = IIf(OutputOption = clsApplicationSettings.enumGisOutputOption.Grid, WRDBGridLayer, WRDBStationsLayer)

                    ZoomExtents()

                Case enumMode.Animate
                    tbDataTable.Visible = True
                    tbLegend.Visible = True

                Case enumMode.StationsList

                    ' Stations-list mode builds the layer from the passed StationList, where the
                    ' other modes pass Nothing.
                    Await CreateStationsLayer(StationList, prog, ct)

            End Select

            ' A final Nothing report follows all layer work, in every mode.
            prog.Report(Nothing)

            ' The select tool is activated last, whatever the mode.
            Call tbSelect.PerformClick()

            ' Any path that completes returns True. Cancellation or failure leaves by exception
            ' instead.
            Return True
        End Using

    End Function

End Class
