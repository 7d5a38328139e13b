' Holds the GIS form's map modes, the animation state and the loading of saved maps. Every open
' goes through OpenGroupAsync: it asks whether to save a modified map, reads the settings with
' SettingsLoadAsync, rewinds the animation with ResetAnimationAsync and then refreshes the
' stations, in that order, because each step reads what the one before it set. SettingsLoadAsync
' fills the shared AnimationInfo structure and the map, and ResetAnimationAsync derives the date
' range, colour range and largest vector from it. The movie handler steps the trackbar, waits for
' each frame to finish drawing and saves a picture of the map for every step.
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports DotSpatial.Controls
Imports DotSpatial.Projections
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmGIS

#Region " Enums and animation state "

    Friend Enum enumMapMode
        [Select]
        ZoomWin
        ZoomPan
        PolygonCreate
        PolylineCreate
        PolygonSelect
        PolylineSelect
        PointCreate
        XSect
        Draw
        DrawTableUp
        DrawMore
        TimeSeries
        Img3D
    End Enum

    Friend Enum enumDrawMode
        None
        FirstPoint
        SecondPoint
    End Enum

    Friend Enum enumDrawType
        Arrow
        Line
        Box
        Ellipse
        Textbox
        RedrawTextbox
        Label
        PolyLine
    End Enum

    ''' <summary>How the rows of a data file are matched to the shapes of the data layer (stored as Integer in .gis).</summary>
    Public Enum enumLinkageType
        ''' <summary>
        ''' The members' order is the number stored in a .gis file, so StationID loads from 0 and
        ''' DataAttribute from 5; reordering them changes what saved files mean.
        ''' </summary>
        StationID
        SegmentNum
        Metadata
        ParseIJK
        IJKtoIJK
        DataAttribute
    End Enum

    ''' <summary>Index of cboStatistic.</summary>
    Friend Enum enumStatistic
        ''' <summary>
        ''' CreateContourLayer and CreateGridLayer map each member to a per-station field, from Num
        ''' to NumResult through Median to MedResult, so a new member needs a case in both.
        ''' </summary>
        Num = 0
        Min
        Max
        Mean
        Median
    End Enum

    ''' <summary>Items of frmGISOptions.cboScalingOption.</summary>
    Public Enum enumScalingOption
        ''' <summary>
        ''' SettingsLoadAsync reads this back as an Integer, so the members' order is part of the
        ''' saved format.
        ''' </summary>
        DataRange = 0
        DataLog
        StatRange
        Threshold
    End Enum

    Public Enum enumTimeUnits
        None
        Minute
        Hour
        Day
        Month
        Year
    End Enum

    ''' <summary>Index of the animation speed drop-downs.</summary>
    Public Enum enumSpeed
        ''' <summary>
        ''' A saved GIS_AnimSpeed is one more than the member, so 1 loads Slowest and 7 loads
        ''' TurboX2; 0 or a missing key leaves the speed unchanged.
        ''' </summary>
        Slowest = 0
        Slow
        Medium
        Fast
        Fastest
        Turbo
        TurboX2
    End Enum

    ''' <summary>State of the animation: the data file and layer, the time window, the colours and the current results.</summary>
    Public Structure structAnimate
        Public dsData As clsData
        Public DataLayer As MapPolygonLayer
        Public DataVectorLayer As MapLineLayer
        Public DataLayerName As String
        Public DataAttribute As String
        Public DataField As String
        Public DataHandle As Integer
        Public DataLinkageType As enumLinkageType
        Public DataShowVectors As Boolean
        Public DataXParm As String
        Public DataYParm As String
        Public DataArrowLength As Double
        Public DataArrowColor As Color
        ''' <summary>
        ''' ResetAnimationAsync sets this to the largest magnitude of the geometric-mean vectors, or
        ''' to 0 when there are none.
        ''' </summary>
        Public MaxVector As Double
        Public ThisDate As Date
        Public NextDate As Date
        Public MinDate As Date
        Public MaxDate As Date
        Public TimeUnits As enumTimeUnits
        Public TimeStep As Integer
        ''' <summary>
        ''' SettingsLoadAsync fills indexes 0 to 4, so the array must already hold at least five
        ''' colours before a map is loaded.
        ''' </summary>
        Public Colors() As Color
        Public CustomScheme As List(Of Tuple(Of Double, Color))
        Public InvertColor As Boolean
        Public NumCategories As Integer
        Public ScalingOption As enumScalingOption
        Public OverrideScheme As Boolean
        Public LegendFontSize As Single
        ''' <summary>
        ''' When no station has a value, ResetAnimationAsync leaves MinValue at Double.MaxValue and
        ''' MaxValue at Double.MinValue, an inverted range; CreateContourLayer passes these two
        ''' values as its contour range.
        ''' </summary>
        Public MinValue As Double
        Public MaxValue As Double
        Public MinNum As Double
        Public MaxNum As Double
        Public MinThresholdValue As Double
        Public MaxThresholdValue As Double
        Public StationList As List(Of String)
        ''' <summary>
        ''' The file export writes these values, one row per station, stamped with ThisDate.
        ''' </summary>
        Public CurrentResults As Dictionary(Of String, Single)
        Public CurrentVectors As Dictionary(Of String, Tuple(Of Single, Single))
        Public IsAnimating As Boolean
        ''' <summary>
        ''' AwaitRendering waits for as long as this is True, so whatever sets it must clear it
        ''' again or the wait does not end.
        ''' </summary>
        Public IsRendering As Boolean
        Public Speed As enumSpeed
    End Structure

#End Region

#Region " Animation "

    ''' <summary>Stops the animation timer and gives the controls back.</summary>
    Private Sub PauseAnim()
        AnimTimer.Stop()
        AnimationInfo.IsAnimating = False
        tbAnimPlay.Checked = False
        EnableAnim(True)
    End Sub

    ''' <summary>Waits while a frame is still being drawn.</summary>
    Private Async Function AwaitRendering() As Task
        ' The flag is polled every 50 ms with no time limit; when no frame is drawing, the
        ' function returns at once.
        While AnimationInfo.IsRendering
            Await Task.Delay(50)
        End While
    End Function

    ''' <summary>
    ''' Puts the animation back at its first time step: the date range of the data file (or of the summarized
    ''' station results), the trackbar, the largest vector, and the map at that date.
    ''' </summary>
    Private Async Function ResetAnimationAsync() As Task
        ' Pausing first stops the timer, so the trackbar is not advanced while the dates are being
        ' reset.
        PauseAnim()
        With AnimationInfo
            ' Outside animate mode, or with no data file, the stored date range is kept and only
            ' the current date is rewound.
            If Mode = enumMode.Animate AndAlso .dsData IsNot Nothing Then
                .MinDate = .dsData.MinDate
                .MaxDate = .dsData.MaxDate
                ' Without aggregation the trackbar indexes the file's dates; an aggregation steps it by its own time unit from
                ' the first date, as in output mode (SetAnimationTimeStep reads it so).
                If Aggregate = enumAggregate.None Then
                    ' Each trackbar position is one date index, so a file with 100 dates gives the
                    ' range 0 to 99.
                    trkAnim.Maximum = .dsData.Dates.Count - 1
                Else
                    ' The array is indexed by Aggregate's integer value: 0 and 1 give None, 2
                    ' Hour, 3 Day, 4 Month, and 5 and 6 Year.
                    .TimeUnits = {enumTimeUnits.None, enumTimeUnits.None, enumTimeUnits.Hour, enumTimeUnits.Day, enumTimeUnits.Month, enumTimeUnits.Year, enumTimeUnits.Year}(Aggregate)
                    .TimeStep = 1
                    SetTrackbarRange(.MinDate, .MaxDate)
                End If
                ' The colour range is the variable's range in the whole file (-1 marks a station without values).
                If cboVariable.Text <> "None" AndAlso .StationList IsNot Nothing Then
                    Dim PCode = cboVariable.Text.SplitString(DashSeparator, False, True)(0)
                    ' The minima and maxima run per station from MinDate onward, and -1 entries
                    ' are dropped before the overall extreme is taken; station minima of 2, -1 and
                    ' 5 give a MinValue of 2.
                    Dim Mins = .dsData.GetResults(.StationList, .DataLinkageType, PCode, .MinDate, Date.MaxValue, clsData.enumAggregateFunction.Min, prog).Values.Where(Function(v) v <> -1)
                    Dim Maxs = .dsData.GetResults(.StationList, .DataLinkageType, PCode, .MinDate, Date.MaxValue, clsData.enumAggregateFunction.Max, prog).Values.Where(Function(v) v <> -1)
                    .MinValue = If(Mins.Any, Mins.Min, Double.MaxValue) : .MaxValue = If(Maxs.Any, Maxs.Max, Double.MinValue)
                End If
                If .DataShowVectors AndAlso .StationList IsNot Nothing Then
                    Dim all = .dsData.GetResults(.StationList, .DataXParm, .DataYParm, .MinDate, Date.MaxValue, clsData.enumAggregateFunction.geoMean)
                    .MaxVector = 0
                    For Each v In all.Values
                        ' The magnitude is the square root of x squared plus y squared, so a mean
                        ' vector of (3, 4) counts as 5.
                        .MaxVector = Math.Max(.MaxVector, Math.Sqrt(v.Item1 ^ 2 + v.Item2 ^ 2))
                    Next
                End If
            End If
            .ThisDate = .MinDate
            ' With POR aggregation the next date is Date.MaxValue, so the single window reaches
            ' past every date in the data.
            If Aggregate = enumAggregate.POR Then .NextDate = Date.MaxValue
        End With
        ' SetAnimationTimeStep reads the TimeUnits and TimeStep set above, so it must run before
        ' the trackbar is reset; only animate mode draws the first step.
        SetAnimationTimeStep()
        Await ResetTrackbar(AnimationInfo.MinDate)
        If Mode = enumMode.Animate Then Await ChangeTrackbarValue()
    End Function

    Private Async Function SummarizeStationDataAsync(prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)
        ' Yield hands control back to the caller before the summary starts; SummarizeStationData
        ' then runs on the captured context, not on a worker thread.
        Await Task.Yield()
        Return SummarizeStationData(prog, ct)
    End Function

#End Region

#Region " Settings files "

    ''' <summary>Asks whether to save a modified map before it is replaced.</summary>
    Private Function SaveChangesWarning(fileName As String) As DialogResult
        ' An unmodified map returns No, so callers go ahead without asking.
        If Not IsModified Then Return DialogResult.No
        Dim result = MessageBox.Show(Me, $"Do you want to save the changes to {If(fileName = "", "this map", Path.GetFileName(fileName))}?", "WRDB GIS", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        ' A failed save turns Yes into Cancel, so OpenGroupAsync stops and the current map stays.
        If result = DialogResult.Yes AndAlso Not SettingsSave(fileName) Then Return DialogResult.Cancel
        Return result
    End Function

    ''' <summary>Recent-files menu: opens the chosen .gis file.</summary>
    Private Async Sub RecentFileHandler(number As Integer, fileName As String)
        If Not File.Exists(fileName) Then
            WarningMsg($"The file {fileName} could not be found.")
            ' A file that no longer exists is dropped from the recent-files list before the
            ' warning returns.
            mru.RemoveFile(fileName)
            Return
        End If
        Try
            Await OpenGroupAsync(fileName, True)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>Loads a map file (clearing the map first, or appending its layers) and brings the animation and stations up to date.</summary>
    Private Async Function OpenGroupAsync(fileName As String, clearMap As Boolean) As Task
        ' When layers are appended there is no prompt, and GISFileName keeps naming the current
        ' map.
        If clearMap AndAlso SaveChangesWarning(GISFileName) = DialogResult.Cancel Then Return
        Using cts As New CancellationTokenSourceEx(Cancellation)
            If clearMap Then GISFileName = fileName
            ResetTitleBar()
            ' The settings load first so that ResetAnimationAsync sees the new data file,
            ' aggregation and dates; the stations are refreshed last.
            Await SettingsLoadAsync(fileName, clearMap, prog, cts.Token)
            Await ResetAnimationAsync()
            Await RefreshStationsAsync(prog, cts.Token)
            ' The file joins the recent list only after loading succeeds, because an exception
            ' skips this line.
            mru.AddFile(fileName)
        End Using
    End Function

    ''' <summary>
    ''' Reads a map file written by SettingsSave: a .gis INI file (view, variable, aggregation, animation colours, more
    ''' criteria, custom scheme, data file, projection, layers and drawing objects) or a .dspx project (its layers and
    ''' custom settings). With clearMap the current layers and drawing objects go first; otherwise the file's layers are
    ''' added to them.
    ''' </summary>
    Private Async Function SettingsLoadAsync(fileName As String, clearMap As Boolean, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task
        ' The flag stays set for the whole load, and the Finally clears it even when cancellation
        ' or a parse error ends the load early.
        IsLoading = True
        Try
            prog.Report(New clsProgress($"Loading {Path.GetFileName(fileName)}...", True))
            If clearMap Then
                ' The stations layer reference is cleared along with the layers, so it cannot
                ' point to a layer that is no longer on the map.
                WRDBStationsLayer = Nothing
                GISMap.Layers.Clear()
                lstGraphObj.Clear()
            End If
            ' Both file formats are read through this delegate, which takes a key and a default
            ' and returns text.
            Dim settings As Func(Of modGIS.enumKey, String, String)
            Dim ini As clsIniFile = Nothing
            Dim isDspx = String.Equals(Path.GetExtension(fileName), ".dspx", StringComparison.InvariantCultureIgnoreCase)
            If isDspx Then
                Dim doc = XElement.Load(fileName)
                ' A duplicate Key attribute makes ToDictionary throw, which ends the load.
                Dim values = doc.Element("Settings").Elements("Setting").ToDictionary(Function(x) x.@Key, Function(x) x.@Value)
                ' A missing key returns the default, so absent settings keep the values passed in.
                settings = Function(key, def) If(values.ContainsKey(key.ToString), values(key.ToString), def)
                For Each lyr In doc.Element("Layers").Elements("Layer")
                    ' Layers whose file is missing are skipped without a message, and each loaded
                    ' layer takes its legend text from the Name attribute.
                    If File.Exists(lyr.@File) Then
                        Dim l = GISMap.Layers.Add(lyr.@File)
                        If l IsNot Nothing Then l.LegendText = lyr.@Name
                    End If
                Next
            Else
                ini = New clsIniFile(fileName, False)
                settings = Function(key, def) ini.GetKeyText("Settings", key.ToString, def)
            End If

            ' Dates and numbers in the criteria and custom-scheme sections are parsed in the
            ' invariant culture, so the file reads the same in any locale.
            Dim inv = CultureInfo.InvariantCulture

            'projection of the map (before the layers, which are reprojected to it)
            Dim wkt = settings(enumKey.Projection, "")
            ' An empty projection keeps the map's current projection.
            If wkt <> "" Then
                ProjectProjection = ProjectionInfo.FromEsriString(wkt)
                GISMap.Projection = ProjectProjection
            End If

            'layers
            If ini IsNot Nothing Then
                ' Val gives 0 for text that is not a number, so a bad count loads no layers.
                Dim numLayers = CInt(Val(settings(enumKey.NumLayers, "0")))
                For i = 0 To numLayers - 1
                    ' Cancellation is checked between layers; the exception skips the rest of the
                    ' load, but the Finally still runs.
                    ct.ThrowIfCancellationRequested()
                    ' The layers are read from sections named Layer_0, Layer_1 and so on, up to
                    ' the count.
                    LayerLoad(ini, GISMap.MapFrame, "Layer_" & i)
                Next
                GISMap.Layers.ResumeEvents()
                GraphObjLoad(ini)
            End If

            'variable, statistic and aggregation
            Dim pcode = settings(enumKey.GIS_PCode, "")
            If pcode <> "" Then
                For i = 0 To cboVariable.Items.Count - 1
                    ' The first item whose text before the dash matches the saved code is
                    ' selected; if none matches, the selection is left as it is.
                    If cboVariable.Items(i).ToString.SplitString(DashSeparator)(0) = pcode Then cboVariable.SelectedIndex = i : Exit For
                Next
            End If
            Dim display = settings(enumKey.GIS_Display, "")
            ' Only display text that matches an existing item is applied.
            If display <> "" AndAlso cboStatistic.Items.Contains(display) Then cboStatistic.Text = display
            Dim agg As enumAggregate
            ' TryParse accepts a member name or its number; Aggregate is set even when the combo
            ' box has too few items to show it.
            If [Enum].TryParse(settings(enumKey.GIS_Aggregate, ""), agg) Then
                Aggregate = agg
                If CInt(agg) < cboAggregation.Items.Count Then cboAggregation.SelectedIndex = CInt(agg)
            End If

            'more criteria
            If ini IsNot Nothing Then
                With MoreCriteria
                    ' The criteria are cleared first, so keys missing from the file leave their
                    ' criteria empty.
                    .Clear()
                    Dim s = ini.GetKeyText("MoreCriteria", "MinDate", "")
                    ' Date.Parse throws on malformed text, which aborts the load.
                    If s <> "" Then .MinDate = Date.Parse(s, inv)
                    s = ini.GetKeyText("MoreCriteria", "MaxDate", "")
                    If s <> "" Then .MaxDate = Date.Parse(s, inv)
                    s = ini.GetKeyText("MoreCriteria", "MinDepth", "")
                    If s <> "" Then .MinDepth = Double.Parse(s, inv)
                    s = ini.GetKeyText("MoreCriteria", "MaxDepth", "")
                    If s <> "" Then .MaxDepth = Double.Parse(s, inv)
                    s = ini.GetKeyText("MoreCriteria", "MinWidth", "")
                    If s <> "" Then .MinWidth = Double.Parse(s, inv)
                    s = ini.GetKeyText("MoreCriteria", "MaxWidth", "")
                    If s <> "" Then .MaxWidth = Double.Parse(s, inv)
                    For i As Integer = 1 To 5
                        ' Choose pairs list i with key i, from 1 (CCodes) to 5 (StationTypes); a
                        ' value of "A,,B" gives A and B, because empty entries are dropped.
                        Dim lst As List(Of String) = Choose(i, .lstCCodes, .lstLCodes, .lstQCodes, .lstSCodes, .lstStationTypes)
                        lst.Clear()
                        For Each code In ini.GetKeyText("MoreCriteria", Choose(i, "CCodes", "LCodes", "QCodes", "SCodes", "StationTypes"), "").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                            lst.Add(code)
                        Next
                    Next
                End With
            End If

            'animation settings
            With AnimationInfo
                Dim speed = CInt(Val(settings(enumKey.GIS_AnimSpeed, "0")))
                If speed > 0 Then .Speed = CType(speed - 1, enumSpeed)
                ' Each default is the current value, so a missing key keeps the state already in
                ' AnimationInfo.
                .DataLayerName = settings(enumKey.GIS_DataLayer, .DataLayerName)
                .DataAttribute = settings(enumKey.GIS_DataAttribute, .DataAttribute)
                .DataField = settings(enumKey.GIS_DataField, .DataField)
                ' A missing linkage type reads as 0, which is StationID.
                .DataLinkageType = CType(CInt(Val(settings(enumKey.GIS_DataLinkageType, "0"))), enumLinkageType)
                .DataShowVectors = CBool(settings(enumKey.GIS_DataVectors, "False"))
                .DataXParm = settings(enumKey.GIS_DataXField, .DataXParm)
                .DataYParm = settings(enumKey.GIS_DataYField, .DataYParm)
                ' Val always reads a period as the decimal point, which matches the invariant
                ' default written here.
                .DataArrowLength = Val(settings(enumKey.GIS_DataArrowLength, .DataArrowLength.ToString(inv)))
                .DataArrowColor = Color.FromName(settings(enumKey.GIS_DataArrowColor, .DataArrowColor.Name))
                For i = 0 To 4
                    ' The key is GIS_DataColor0 plus i, so enumKey must keep its five colour keys
                    ' consecutive.
                    .Colors(i) = Color.FromName(settings(CType(enumKey.GIS_DataColor0 + i, enumKey), .Colors(i).Name))
                Next
                .InvertColor = CBool(settings(enumKey.GIS_DataInvert, .InvertColor.ToString))
                ' CDbl and the plain ToString default both follow the current culture, unlike the
                ' invariant parsing above.
                .MinThresholdValue = CDbl(settings(enumKey.GIS_DataMinThresholdValue, .MinThresholdValue.ToString))
                .MaxThresholdValue = CDbl(settings(enumKey.GIS_DataMaxThresholdValue, .MaxThresholdValue.ToString))
                .NumCategories = CInt(Val(settings(enumKey.GIS_NumCategories, .NumCategories.ToString)))
                .ScalingOption = CType(CInt(Val(settings(enumKey.GIS_ScalingOption, CInt(.ScalingOption).ToString))), enumScalingOption)
                .OverrideScheme = CBool(settings(enumKey.GIS_OverrideScheme, .OverrideScheme.ToString))
                .LegendFontSize = CSng(Val(settings(enumKey.GIS_LegendFontSize, .LegendFontSize.ToString(inv))))
                If ini IsNot Nothing Then
                    .CustomScheme = New List(Of Tuple(Of Double, Color))
                    For Each key In ini.GetKeyNames("CustomScheme")
                        ' Each key is a threshold value and its text is a colour name: a key of
                        ' 2.5 set to Red adds (2.5, Red), and a missing name gives Black.
                        .CustomScheme.Add(Tuple.Create(Double.Parse(key, inv), Color.FromName(ini.GetKeyText("CustomScheme", key, "Black"))))
                    Next
                End If

                'data file: absolute path, else relative to the map file
                Dim dataFile = settings(enumKey.GIS_DataFile, "")
                Dim dataFileRel = settings(enumKey.GIS_DataFileRelative, "")
                ' A relative path is resolved against the map file's folder, so maps\a.gis with
                ' data\x.csv opens maps\data\x.csv.
                If Not File.Exists(dataFile) AndAlso dataFileRel <> "" Then dataFile = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(fileName)), dataFileRel)
                If File.Exists(dataFile) Then
                    ' The previous data set is disposed only when a new file exists; otherwise the
                    ' old one stays loaded.
                    .dsData?.Dispose()
                    .dsData = clsData.Instantiate(dataFile)
                    If .dsData IsNot Nothing Then .dsData.Read()
                    ' TryCast gives Nothing when the named layer is missing or is not a polygon
                    ' layer.
                    .DataLayer = TryCast(GetLayer(.DataLayerName), MapPolygonLayer)
                End If

                Dim thisDate As Date
                ' OpenGroupAsync then calls ResetAnimationAsync, which sets ThisDate back to
                ' MinDate.
                If Date.TryParse(settings(enumKey.GIS_DateTime, ""), thisDate) Then .ThisDate = thisDate
            End With

            'view and active layer
            Dim xmin = settings(enumKey.GIS_XMin, ""), xmax = settings(enumKey.GIS_XMax, ""), ymin = settings(enumKey.GIS_YMin, ""), ymax = settings(enumKey.GIS_YMax, "")
            ' The saved view is used only when all four bounds are present; otherwise the map
            ' zooms to its full extent.
            If xmin <> "" AndAlso xmax <> "" AndAlso ymin <> "" AndAlso ymax <> "" Then
                GISMap.ViewExtents = New DotSpatial.Data.Extent(CDbl(xmin), CDbl(ymin), CDbl(xmax), CDbl(ymax))
            Else
                GISMap.ZoomToMaxExtent()
            End If
            Dim active = settings(enumKey.ActiveLayer, "")
            If active <> "" Then
                Dim l = GetLayer(active)
                If l IsNot Nothing Then GISMap.Layers.SelectedLayer = CType(l, IMapLayer)
            End If

            GISLegend.RefreshNodes()
            ' Appended layers make the map differ from its file, so only an append marks it
            ' modified.
            IsModified = Not clearMap
            Await Task.Yield()
        Finally
            IsLoading = False
            ' The empty progress report clears the loading message.
            prog.Report(New clsProgress())
        End Try
    End Function

#End Region

#Region " Menu handlers "

    Private Async Sub mnuFileOpenGroup_Click(sender As Object, e As EventArgs) Handles mnuFileOpenGroup.Click, tbOpenGroup.Click, mnuFileAddGroup.Click
        Try
            Using dlg As New OpenFileDialog With {.Filter = "WRDB GIS File|*.gis|DotSpatial Project File|*.dspx|All Files|*.*", .Title = If(sender Is mnuFileAddGroup, "Add GIS Project File", "Open GIS Project File")}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                ' Only the Add menu item appends; the Open button and the Open menu item replace
                ' the map.
                Await OpenGroupAsync(dlg.FileName, sender IsNot mnuFileAddGroup)
            End Using
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>Reopens the map saved when the window last closed.</summary>
    Private Async Sub mnuFileOpenLast_Click(sender As Object, e As EventArgs) Handles mnuFileOpenLast.Click, tbOpenLast.Click
        Try
            If File.Exists(ModeSettings.LastSettingsFilename) Then
                Await OpenGroupAsync(ModeSettings.LastSettingsFilename, True)
            Else
                WarningMsg("No map has been saved from a previous session.")
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub mnuGraph_Click(sender As Object, e As EventArgs) Handles mnuGraphTS.Click, mnuGraphLong.Click, mnuGraphDepth.Click, mnuGraphWidth.Click, mnuGraphScatter.Click, mnuGraphFreq.Click, mnuGraphProb.Click, mnuGraphFlowDuration.Click
        Try
            Dim type As enumGraphType
            ' Select Case True takes the first sender that matches, and any other sender gives
            ' FlowDuration.
            Select Case True
                Case sender Is mnuGraphTS : type = enumGraphType.Line
                Case sender Is mnuGraphLong : type = enumGraphType.Profile
                Case sender Is mnuGraphDepth : type = enumGraphType.Depth
                Case sender Is mnuGraphWidth : type = enumGraphType.CrossSection
                Case sender Is mnuGraphScatter : type = enumGraphType.Scatter
                Case sender Is mnuGraphFreq : type = enumGraphType.Bar
                Case sender Is mnuGraphProb : type = enumGraphType.ProbPlot
                Case Else : type = enumGraphType.FlowDuration
            End Select
            Await OutputGraph(type)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuLayerColoringScheme_Click(sender As Object, e As EventArgs) Handles mnuLayerColoringScheme.Click
        Using f As New frmColorScheme
            f.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>Exports the current results (station summary or animation values) to a tab-separated text file.</summary>
    Private Sub mnuFileExport_Click(sender As Object, e As EventArgs) Handles mnuFileExport.Click, tbExport.Click
        Try
            Using dlg As New SaveFileDialog With {.Filter = "Text Files (*.txt)|*.txt|CSV Files (*.csv)|*.csv", .DefaultExt = ".txt", .Title = "Export Data"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                ' The extension is compared in lower case, so .CSV also gets commas.
                Dim sep = If(Path.GetExtension(dlg.FileName).ToLower = ".csv", ",", vbTab)
                Using sw As New StreamWriter(dlg.FileName)
                    ' Animate mode writes the current step's value for each station; the other
                    ' mode writes every row of the results table.
                    If Mode = enumMode.Animate Then
                        sw.WriteLine(String.Join(sep, "Station_ID", "Date_Time", cboVariable.Text))
                        If AnimationInfo.CurrentResults IsNot Nothing Then
                            For Each kv In AnimationInfo.CurrentResults
                                sw.WriteLine(String.Join(sep, kv.Key, AnimationInfo.ThisDate.ToString(MyDateTimeFormat), kv.Value))
                            Next
                        End If
                    Else
                        sw.WriteLine(String.Join(sep, dtResults.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                        For Each r As DataRow In dtResults.Rows
                            ' TestNull turns database nulls into empty fields.
                            sw.WriteLine(String.Join(sep, r.ItemArray.Select(Function(v) TestNull(v, "").ToString)))
                        Next
                    End If
                End Using
            End Using
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>Saves a movie of the animation: each step's picture of the map is a frame, made into the movie by the graph part's movie maker.</summary>
    Private Async Sub mnuFileMovie_Click(sender As Object, e As EventArgs) Handles mnuFileMovie.Click, tbAnimMovie.Click
        Try
            Using dlg As New SaveFileDialog With {.Filter = "AVI Files (*.avi)|*.avi|MP4 Files (*.mp4)|*.mp4|M4V Files (*.m4v)|*.m4v|WebM Files (*.webm)|*.webm|ASF Files (*.asf)|*.asf", .DefaultExt = ".avi", .Title = "Save Movie"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                ' The animation is paused so that its timer does not move the trackbar while
                ' frames are captured.
                PauseAnim()
                Dim frame = 0
                Using TempPath As New clsTempPath, Maker As New Graph.clsMovieMaker(Path.Combine(TempPath.Path, "Frames"), Nothing, CancellationToken.None)
                    ' Capture starts at the first position, whatever the position was before.
                    trkAnim.Value = trkAnim.Minimum
                    Do
                        Await ChangeTrackbarValue()
                        ' Each frame is captured only after the step has finished drawing.
                        Await AwaitRendering()
                        ' the frame is copied from the screen: the window first repaints (where the Save dialog was, say)
                        Refresh()
                        Application.DoEvents()
                        Using bmp = MapSnapshot(False)
                            ' Zero-padded names such as frame00000.png keep the frames in order
                            ' when they are sorted by name.
                            bmp.Save(Path.Combine(TempPath.Path, "Frames", $"frame{frame:00000}.png"), Imaging.ImageFormat.Png)
                        End Using
                        frame += 1
                        ' The loop ends after the frame at the maximum is saved; with a range of 0
                        ' to 10 and a SmallChange of 3, frames come from 0, 3, 6, 9 and 10.
                        If trkAnim.Value >= trkAnim.Maximum Then Exit Do
                        trkAnim.Value = Math.Min(trkAnim.Maximum, trkAnim.Value + trkAnim.SmallChange)
                    Loop
                    ' A frame shows for the speed's timer interval, but at least for the graph window's Fastest (Fastest and Turbo tick each 1 ms).
                    Await Maker.CreateVideoFromImages(dlg.FileName, 1000 / Math.Max(AnimTimer.Interval, Graph.frmGraph.AnimationInterval(5)))
                End Using
                WriteProgress($"{frame} frames saved in {Path.GetFileName(dlg.FileName)}.")
            End Using
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

#End Region

End Class
