' Builds the map layer of stations as a point shapefile. Station rows come from a database query,
' or from tab-separated strings when a list is passed. Result columns from dtResults are merged in
' by Station_ID. Points with plausible coordinates are written to WRDBStationsFileName in WGS84,
' reprojected if a project projection exists, added to GISMap and styled. The Finally block
' attaches a hidden label layer when the layer has fewer than 1000 points.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology

Imports WRDB.Controls
Imports WRDB.Data
Imports NetTopologySuite.Geometries

Partial Public Class frmGIS

    Inherits System.Windows.Forms.Form

#Region " Data Extraction (ExtractData Submodule) "

#Region "   Create Stations Shape File "

    ''' <summary> Create a point shape file from WRDB stations. </summary>
    Private Async Function CreateStationsLayer(Optional StationsList As List(Of String) = Nothing, Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

        ' Errors raised before the inner Try are reported here and the function returns False; the
        ' Finally block still runs on every exit, including the early Return False paths.
        Try
            ' Remove any previous WRDB Stations layers from the map ...
            For Each item In GISMap.Layers
                ' This match is case-sensitive. Leaving the loop right after Remove stops the
                ' enumeration from continuing over a collection that has just changed.
                If item.LegendText = WRDBStationsLayerName Then
                    GISMap.Layers.Remove(item)
                    Exit For
                End If
            Next

            Dim PointForeColor = Color.Red
            Dim PointBackColor = Color.Black
            ' These two colours are the ones later passed to SetPointStyle for the station symbol.
            GetPointColors(PointForeColor, PointBackColor)

            prog?.Report(New clsProgress("Updating Stations shapefile...")) ' 160824

            Try
                Dim StationsTable As New DataTable
                If StationsList Is Nothing Then

                    Dim sSQL = ""
                    ' The aliases Stat_Name and Stat_Type match the column names built in the list
                    ' branch, so both branches produce the same first five columns.
                    Dim FieldList As String = "Station_ID,Stations.Station_Name as Stat_Name,Stations.Station_Type as Stat_Type,Stations.Latitude,Stations.Longitude"
                    ' With GisQuickTable set, only the five core columns are loaded.
                    If Not ApplicationSettings.GisQuickTable Then
                        FieldList &= ",Data_Freq,Elevation,Branch_ID,Reach_ID,River_Mile,Dr_Area,Stations.Agency as Agency,Ref_ID,Remarks,Other,HUC"
                    End If

                    With WRDBProject
                        ' In this mode only stations that appear in the data table are loaded, and
                        ' DISTINCT collapses the repeated data rows for each station to one.
                        If ModeSettings.SelectStationsFromDataTable Then
                            ' Only the first field, Station_ID, receives the Dta. prefix from the
                            ' format string; the other fields carry their own Stations. qualifier
                            ' or none.
                            sSQL = String.Format("SELECT DISTINCT Dta.{0} FROM ({1} Dta LEFT OUTER JOIN {2} STATIONS ON Dta.Station_ID=Stations.Station_ID) " &
                                                "WHERE Latitude BETWEEN -90 AND 90 AND Longitude BETWEEN -180 AND 180", FieldList, ModeSettings.DataTableName, WRDBProject.FullTableName(clsProject.enumTableTypes.Stations))
                        Else
                            sSQL = String.Format("SELECT Stations.{0} FROM {1} STATIONS " &
                                                "WHERE Latitude BETWEEN -90 AND 90 AND Longitude BETWEEN -180 AND 180", FieldList, WRDBProject.FullTableName(clsProject.enumTableTypes.Stations))
                        End If
                        prog?.Report(New clsProgress("Loading data..."))
                        ' A failed query returns False without touching the map's layers or files.
                        If Not Await .DB.CreateDataTableAsync(StationsTable, sSQL, ct) Then Return False

                    End With

                    ' The primary key is what lets Rows.Find work below; setting it throws if
                    ' Station_ID values repeat, and the inner handler reports that and returns
                    ' False.
                    StationsTable.PrimaryKey = New DataColumn() {StationsTable.Columns("Station_ID")}
                    If StationsTable.Rows.Count = 0 Then Return False

                Else
                    StationsTable.Columns.Add("Station_ID", GetType(String))
                    StationsTable.Columns.Add("Stat_Name", GetType(String))
                    StationsTable.Columns.Add("Stat_Type", GetType(String))
                    StationsTable.Columns.Add("Latitude", GetType(Double))
                    StationsTable.Columns.Add("Longitude", GetType(Double))
                    prog?.Report(New clsProgress("Loading data..."))
                    For Each t In StationsList
                        ' Each string is split into ID, name, type, latitude and longitude in
                        ' column order, e.g. "S1<tab>Creek<tab>River<tab>33.5<tab>-84.2". The two
                        ' numeric parts are converted to Double by the table; more than five parts
                        ' makes Add throw.
                        StationsTable.Rows.Add(t.Split(vbTab))
                    Next
                    StationsTable.PrimaryKey = New DataColumn() {StationsTable.Columns("Station_ID")}
                    If StationsTable.Rows.Count = 0 Then Return False

                End If

                ' Add columns from the results table
                If dtResults IsNot Nothing Then
                    ' Column 0 is skipped because it holds Station_ID, the lookup key below. The
                    ' type comes from the name and the first test wins: NUM_OBS becomes Int32,
                    ' FIRST_DATE becomes DateTime, MEAN becomes Double, and YEAR_DATE becomes
                    ' Int32.
                    For c As Integer = 1 To dtResults.Columns.Count - 1
                        Dim col = dtResults.Columns(c)
                        Dim ColType As Type = GetType(Double)
                        If (col.ColumnName.ToUpper.Contains("NUM") Or col.ColumnName.ToUpper.Contains("MONTH") Or col.ColumnName.ToUpper.Contains("YEAR")) Then
                            ColType = GetType(Int32)
                        ElseIf col.ColumnName.ToUpper.Contains("DATE") Then
                            ColType = GetType(DateTime)
                        Else
                            ColType = GetType(Double)
                        End If
                        StationsTable.Columns.Add(col.ColumnName, ColType)
                        col = Nothing
                    Next
                    For Each srrow As DataRow In dtResults.Rows
                        ' Result rows whose station is not in StationsTable are skipped.
                        Dim strow = StationsTable.Rows.Find(srrow("Station_ID"))
                        If strow IsNot Nothing Then
                            For c As Integer = 1 To dtResults.Columns.Count - 1
                                Dim colname = dtResults.Columns(c).ColumnName
                                ' The value is converted to the column type chosen above; a value
                                ' that cannot be converted throws.
                                strow(colname) = srrow(colname)
                            Next
                        End If
                    Next
                End If

                With GISMap
                    ' This second pass compares case-insensitively, tolerates a missing legend
                    ' text and walks backwards so RemoveAt keeps the remaining indexes valid.
                    For i As Integer = .Layers.Count - 1 To 0 Step -1
                        If .Layers(i).LegendText IsNot Nothing AndAlso .Layers(i).LegendText.Equals(WRDBStationsLayerName, StringComparison.OrdinalIgnoreCase) Then
                            .Layers.RemoveAt(i)
                            Exit For
                        End If
                    Next
                End With

                Dim FeatureCount As Integer = 0
                Dim newPointShapefile As New PointShapefile
                With newPointShapefile

                    ' Be sure to delete existing WRDBStations.shp, WRDBStations.shx, and WRDBStations.dbf files, otherwise these data will simply be appended to the file ...
                    Dim fName As String = ""
                    Try
                        ' Choose is 1-based, so i from 1 to 5 picks each extension once. A failure
                        ' ends the loop; it becomes a clearer error only if that file still
                        ' exists, otherwise it is ignored.
                        For i As Integer = 1 To 5
                            Dim FileExt As String = Choose(i, "shp", "shx", "dbf", "prj", "mwsr")
                            fName = Path.ChangeExtension(WRDBStationsFileName, FileExt)
                            DeleteFileIfExists(fName)
                        Next
                    Catch ex As Exception
                        If My.Computer.FileSystem.FileExists(fName) Then
                            Throw New ApplicationException(String.Format("Unable to delete file: {0}; it may be locked by another program.", fName))
                        End If
                    End Try

                    ' Create the directory if it doesn't exist ...
                    CreateDirectoryIfNotExists(Path.GetDirectoryName(WRDBStationsFileName))

                    If newPointShapefile IsNot Nothing Then

                        ' Add feature ID for use with graphing ...
                        .DataTable.Columns.Add("FID", GetType(Integer))

                        ' Copy the field names and data types from the master table ...
                        For i As Integer = 0 To StationsTable.Columns.Count - 1
                            Dim col = StationsTable.Columns(i)
                            Dim datacol = New DataColumn(col.ColumnName, col.DataType)
                            col = Nothing
                            .DataTable.Columns.Add(datacol)
                        Next

                        Dim FoundRowCount As Integer = 0
                        Dim MinX As Double = Double.MaxValue
                        Dim MaxX As Double = -MinX
                        ' Suspending feature events avoids a notification for each point added.
                        .Features.SuspendEvents()

                        For Each StHeaderRow As DataRow In StationsTable.Rows

                            ' Get rid of bogus latitudes and longitudes by checking the range of X and Y values ...
                            Dim x As Single = -Math.Abs(TestNull(StHeaderRow("Longitude"), 0)) '270801 Was Math.Abs(TestNull ...

                            Dim y As Single = TestNull(StHeaderRow("Latitude"), 0)

                            ' A point is kept only if 1 < |x| < 180 and 1 < y < 90. For example,
                            ' (-84.4, 33.7) passes, while (0, 0) from null coordinates and any
                            ' southern latitude are rejected.
                            If Math.Abs(x) > 1 And y > 1 And Math.Abs(x) < 180 And y < 90 Then

                                MinX = Math.Min(MinX, x)
                                MaxX = Math.Max(MaxX, x)

                                Dim coord As New Coordinate(x, y)

                                .AddFeature(New NetTopologySuite.Geometries.Point(coord))

                                ' AddFeature appends an attribute row, so the last row belongs to
                                ' the point just added.
                                Dim newpointrow As DataRow = .DataTable.Rows(.DataTable.Rows.Count - 1)
                                ' FID is the zero-based index of that row, which equals the
                                ' feature's position.
                                newpointrow("FID") = newPointShapefile.DataTable.Rows.Count - 1
                                For i = 0 To StHeaderRow.ItemArray.Count - 1
                                    newpointrow(i + 1) = StHeaderRow(i)
                                Next
                                newpointrow = Nothing

                            End If

                            ' Rejected rows are counted too, so progress follows the table rows
                            ' rather than the features created.
                            FoundRowCount += 1
                            If IsTimeElapsed(500) Then prog?.Report(New clsProgress("Creating WRDB stations shape file...", FoundRowCount, StationsTable.Rows.Count - 1, True)) ' 160824

                        Next

                        .Features.ResumeEvents()
                        prog?.Report(New clsProgress("Saving shape file...", False))

                        ' Only accepted points added rows, so this is the number of features.
                        FeatureCount = .DataTable.Rows.Count
                        ' Caught by the inner handler at the end of this block, which reports it,
                        ' and the function returns False.
                        If FeatureCount = 0 Then Throw New ApplicationException("No stations have been added to the WRDB Stations layer because none of the selected data items referenced stations with valid latitude and longitude.")

                        .Projection = New ProjectionInfo
                        ' The coordinates are raw latitude/longitude degrees, so the file is
                        ' declared WGS84; the blank ProjectionInfo assigned just before is
                        ' replaced at once.
                        .Projection = KnownCoordinateSystems.Geographic.World.WGS1984
                        .InitializeVertices()
                        .UpdateExtent()
                        .InvalidateVertices()

                        ' Saving on a worker thread keeps the form responsive; True allows
                        ' overwriting the file.
                        Await Task.Run(Sub() .SaveAs(WRDBStationsFileName, True, Nothing)) ' 202505
                        .Close()

                        ' if we have points, reproject the new shape file to the project projection
                        If FeatureCount > 0 And ProjectProjection IsNot Nothing Then
                            ' Reprojection works on the saved file, so it must follow SaveAs and
                            ' Close.
                            Reproject(GISMap, WRDBStationsFileName, ProjectProjection, True)
                        End If

                    End If

                End With

                ' Add the WRDB stations layer to the map ...
                GISMap.Layers.SuspendEvents()

                WRDBStationsLayer = GISMap.AddLayer(WRDBStationsFileName)
                Dim ext As Extent = WRDBStationsLayer.Extent
                ' The view is padded by a twentieth of the layer height, e.g. 0.1 degree for a
                ' 2-degree-tall layer. A single station has zero height and gets no padding.
                ext.ExpandBy(WRDBStationsLayer.Extent.Height / 20)
                GISMap.ViewExtents = ext

                ' Apply a custom point symbology ...
                If WRDBStationsLayer IsNot Nothing AndAlso TypeOf WRDBStationsLayer Is MapPointLayer Then
                    With WRDBStationsLayer
                        ' The assessment modes use a diamond of size 20; other modes use a star of
                        ' DrawArrowSize, with 90 instead of 0 as the numeric argument before the
                        ' opacity.
                        Select Case Mode
                            Case enumMode.DataAssessmentMode, enumMode.GroupedAssessmentMode
                                SetPointStyle(WRDBStationsLayer, PointShape.Diamond, 20, PointForeColor, PointBackColor, 0, ApplicationSettings.GisPointOpacity)
                            Case Else
                                SetPointStyle(WRDBStationsLayer, PointShape.Star, DrawArrowSize, PointForeColor, PointBackColor, 90, ApplicationSettings.GisPointOpacity)
                        End Select
                        ' This legend text is what both removal loops match on the next call.
                        .LegendText = WRDBStationsLayerName
                    End With
                End If

                SelectLayer(WRDBStationsLayer)

                ' The table is disposed only when every step succeeded.
                StationsTable.Dispose()

            Catch ex As Exception
                ' Any failure inside, including the zero-feature case, is shown to the user and
                ' yields False.
                frmError.ErrorMsg("", ex, Nothing)
                Return False
            End Try

            ' Reached only when the inner block completed without error.
            Return True

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False

        Finally

            ' Stations layer can get VERY slow when create label layer when large number of points
            ' create label layer then toggle off label property if less than 1000 stations
            If WRDBStationsLayer IsNot Nothing AndAlso Not IsCancelled AndAlso WRDBStationsLayer.DataSet.NumRows < 1000 Then
                ' Labels are built only for layers under 1000 rows, because creating them for many
                ' points is very slow.
                WRDBStationsLayer.LabelLayer = New MapLabelLayer(WRDBStationsLayer)
                With WRDBStationsLayer.LabelLayer
                    With .Symbology.Categories
                        .Clear()
                        ' Each label shows the point's Station_ID attribute.
                        .Add(New LabelCategory With {.Expression = "[Station_ID]", .Name = "Station ID", .Symbolizer = PointLabelScheme()})
                    End With
                    .CreateLabels()
                    .IsVisible = False ' toggle off until needed / toggled in from map menu
                End With
            End If
            ' This matches the SuspendEvents call made before the layer was added, so the map is
            ' refreshed once the layer and its labels are in place.
            GISMap.Layers.ResumeEvents()

        End Try

    End Function

#End Region


#End Region

End Class
