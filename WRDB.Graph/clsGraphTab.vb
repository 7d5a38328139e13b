' Each clsGraphTab owns one ZedGraphControl and keeps its series list and the pane's curves in
' step. Reset and ResetAxes prepare the pane (five left and five right Y axes, titles and
' directions for the graph type), and the AddSeries overloads create series through CreateSeries,
' whose class is chosen from the current graph type. Data moves from tables into series through
' the async GetData calls in AddSeries, RefreshAsync and the SetSeries methods, each followed by
' AxisChange and a redraw. GraphType should be set before series are added, because changing it
' only resets the axes. Zoom commands record the earlier X and primary Y limits on a stack, and
' draw mode turns mouse clicks into annotation objects placed in chart fractions.
Imports System.Threading
Imports ZedGraph

''' <summary>
''' One graph tab of the graph window: its ZedGraph control, series, options, animation settings
''' and the objects drawn on it with the Draw menu. Kept in the TabPage's Tag.
''' </summary>
Public Class clsGraphTab
    Implements IDisposable

    ''' <summary>
    ''' The mouse handler moves FirstPoint to SecondPoint and both back to None. While the mode is
    ''' None, clicks are left to ZedGraph.
    ''' </summary>
    Public Enum enumDrawMode
        None
        FirstPoint
        SecondPoint
    End Enum

    ''' <summary>
    ''' AddDrawObject gives Arrow, Box, Ellipse and the three text kinds their own objects. Line,
    ''' PolyLine and any other value are drawn as one straight line. Only Textbox asks for its text
    ''' on the first click.
    ''' </summary>
    Public Enum enumDrawType
        Arrow
        Line
        Box
        Ellipse
        Textbox
        Label
        PolyLine
        RedrawTextbox
    End Enum

    ''' <summary>
    ''' Member order matters. ResetAxes picks the X title with Choose(_ProfileXPlot + 1, ...),
    ''' mapping these members in turn to "River Mile", "Distance" and "Segment Number".
    ''' </summary>
    Public Enum enumProfileXPlot
        RiverMile
        Distance
        SegmentNum
    End Enum

    ''' <summary>Axis type shown in the Axes property grid.</summary>
    Friend Shared CurrentAxisType As enumAxisType = enumAxisType.XAxis

    ''' <summary>
    ''' Reset creates this many Y and Y2 axes. The automatic axis index in AddSeries is capped at
    ''' NumYAxes - 1, so a sixth PCode on one side shares the last axis.
    ''' </summary>
    Public Const NumYAxes As Integer = 5

    ''' <summary>
    ''' Declared WithEvents so that Zed_MouseDownEvent receives the control's mouse-down events.
    ''' </summary>
    Friend WithEvents Zed As ZedGraphControl
    Friend Series As New List(Of clsSeries)
    Friend AnimationInfo As New clsAnimationInfo
    Friend GraphOptions As clsGraphOptions
    Friend Name As String = ""
    Friend DrawMode As enumDrawMode = enumDrawMode.None
    Friend DrawType As enumDrawType = enumDrawType.Line
    Friend DrawColor As Color = Color.Black
    Friend DrawWidth As Integer = 1

    ''' <summary>
    ''' With this default, the Reset call in the constructor runs ResetAxes as a time series, giving
    ''' a Date X axis.
    ''' </summary>
    Private _GraphType As enumGraphType = enumGraphType.TimeSeries
    Private _ProfileXPlot As enumProfileXPlot = enumProfileXPlot.RiverMile
    ''' <summary>
    ''' The first corner of a two-click drawing, in chart fractions.
    ''' </summary>
    Private _DrawStart As PointF
    ''' <summary>
    ''' Each entry holds the XAxis and first YAxis limits as they were before a zoom command. Other
    ''' axes are not saved.
    ''' </summary>
    Private _ZoomStack As New List(Of (XMin As Double, XMax As Double, YMin As Double, YMax As Double))

    Public Sub New(Zed As ZedGraphControl)
        Me.Zed = Zed
        ' GraphOptions is created before Reset because it reads and writes the same pane that
        ' Reset initialises.
        GraphOptions = New clsGraphOptions(Zed)
        Reset()
    End Sub

    Friend Property GraphType As enumGraphType
        Get
            Return _GraphType
        End Get
        Set(value As enumGraphType)
            ' Only the axes are reset. Existing series are kept, still of the class chosen for the
            ' earlier type.
            _GraphType = value
            ResetAxes()
        End Set
    End Property

    Friend Property ProfileXPlot As enumProfileXPlot
        Get
            Return _ProfileXPlot
        End Get
        Set(value As enumProfileXPlot)
            ' Unlike GraphType, this setter does not call ResetAxes, so the X title and direction
            ' change only at the next ResetAxes, for example when GraphType is set afterwards, as
            ' Clone does.
            _ProfileXPlot = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function

#Region "Pane set-up"

    ''' <summary>Empties the pane (series, drawn objects) and sets its axes for the graph type.</summary>
    Friend Sub Reset()
        ' Each series detaches its own curve first. CurveList.Clear then removes any curve not
        ' owned by a series.
        For Each s As clsSeries In Series
            s.RemoveZedCurve()
        Next
        Series.Clear()
        With Zed.GraphPane
            .CurveList.Clear()
            ' This also removes drawn objects and any note from the pane.
            .GraphObjList.Clear()
            .Title.Text = ""
            .Title.IsVisible = False
            .Legend.Position = LegendPos.InsideTopLeft
            .Legend.FontSpec.Size = 10
            .Chart.Fill = New Fill(SystemColors.Info)
            ' The axis lists are rebuilt. Only left axis 0 is visible and gridded; the other left
            ' axes and all Y2 axes start hidden. A series' YAxisIndex picks among them.
            .YAxisList.Clear()
            .Y2AxisList.Clear()
            For i As Integer = 0 To NumYAxes - 1
                Dim y As New YAxis("")
                y.IsVisible = (i = 0)
                y.MajorGrid.IsVisible = (i = 0)
                .YAxisList.Add(y)
                Dim y2 As New Y2Axis("")
                y2.IsVisible = False
                .Y2AxisList.Add(y2)
            Next
        End With
        ' Runs last because ResetAxes works on the freshly created axes.
        ResetAxes()
    End Sub

    ''' <summary>Sets axis types, titles and directions to suit the graph type.</summary>
    Friend Sub ResetAxes()
        ' Reversal and log types left by an earlier graph type are cleared on X and all left axes
        ' before the Select applies this type's settings. For example, switching from Depth to
        ' TimeSeries un-reverses the Y axis.
        With Zed.GraphPane
            Dim x As Axis = .XAxis
            x.MajorGrid.IsVisible = True
            x.Scale.IsReverse = False
            For Each y As Axis In .YAxisList
                y.Scale.IsReverse = False
                y.Type = AxisType.Linear
            Next
            Select Case _GraphType
                Case enumGraphType.TimeSeries
                    SetScale(x, clsAxis.enumScaleType.Date, "Date/Time")
                Case enumGraphType.Profile
                    ' Choose is 1-based, so RiverMile (0) gives "River Mile".
                    SetScale(x, clsAxis.enumScaleType.Linear, Choose(_ProfileXPlot + 1, "River Mile", "Distance", "Segment Number"))
                    ' Reversed so that the largest river mile is at the left.
                    x.Scale.IsReverse = (_ProfileXPlot = enumProfileXPlot.RiverMile)
                Case enumGraphType.Depth
                    SetScale(x, clsAxis.enumScaleType.Linear, "Value")
                    ' The title is written only while the axis title is automatic, so a user's own
                    ' title is kept.
                    If clsAxis.AxisExtra(.YAxis.Tag).AutoTitle Then .YAxis.Title.Text = "Depth"
                    .YAxis.Scale.IsReverse = True
                Case enumGraphType.Width
                    SetScale(x, clsAxis.enumScaleType.Linear, "Percent of Width")
                Case enumGraphType.Histogram
                    SetScale(x, clsAxis.enumScaleType.Linear, "Value")
                    If clsAxis.AxisExtra(.YAxis.Tag).AutoTitle Then .YAxis.Title.Text = "Percent of Values"
                Case enumGraphType.Probability
                    SetScale(x, clsAxis.enumScaleType.Linear, "Probability Percent Less Than")
                Case enumGraphType.FlowDuration
                    SetScale(x, clsAxis.enumScaleType.Linear, "Percent of Time Exceeded")
                    ' Only the first left axis becomes logarithmic; other left axes stay linear
                    ' after the loop above.
                    .YAxis.Type = AxisType.Log
                Case Else
                    SetScale(x, clsAxis.enumScaleType.Linear, "")
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Stores the scale type in the axis' extra info. Both date scale types map to AxisType.Date,
    ''' and every other type maps to Linear. The title is written only when AutoTitle is set.
    ''' </summary>
    Private Shared Sub SetScale(a As Axis, ScaleType As clsAxis.enumScaleType, Title As String)
        Dim ex As clsAxis.clsAxisExtra = clsAxis.AxisExtra(a.Tag)
        ex.ScaleType = ScaleType
        a.Type = If(ScaleType = clsAxis.enumScaleType.Date OrElse ScaleType = clsAxis.enumScaleType.Date_Julian, AxisType.Date, AxisType.Linear)
        If ex.AutoTitle Then a.Title.Text = Title
    End Sub

    ''' <summary>Builds the graph title from the series when the title is automatic.</summary>
    Friend Sub SetGraphTitle()
        ' The title lists each distinct PCode of non-calculated series in series order. For
        ' example, PCodes DO, TEMP and DO give "DO, TEMP". With no such series the title becomes
        ' "", which hides it.
        If Not GraphOptions.AutoGraphTitle Then Return
        Dim names As New List(Of String)
        For Each s As clsSeries In Series
            If Not s.IsCalc AndAlso s.PCode <> "" AndAlso Not names.Contains(s.PCode) Then names.Add(s.PCode)
        Next
        GraphOptions.GraphTitle = String.Join(", ", names)
        ' The left Y axis is titled after the series plotted on it.
        For i As Integer = 0 To Zed.GraphPane.YAxisList.Count - 1
            Dim a As Axis = Zed.GraphPane.YAxisList(i)
            ' Depth and Histogram keep the fixed Y titles set by ResetAxes.
            If _GraphType = enumGraphType.Depth OrElse _GraphType = enumGraphType.Histogram Then Continue For
            If Not clsAxis.AxisExtra(a.Tag).AutoTitle Then Continue For
            Dim t As New List(Of String)
            For Each s As clsSeries In Series
                ' Only left-side series with a table count. Right-side axes are not retitled here.
                If Not s.IsCalc AndAlso s.YAxis = clsSeries.enumYAxis.Left AndAlso s.YAxisIndex = i AndAlso s.Table IsNot Nothing AndAlso Not t.Contains(s.PCode) Then t.Add(s.PCode)
            Next
            ' An axis with no matching series keeps its earlier title.
            If t.Count > 0 Then a.Title.Text = String.Join(", ", t.Select(Function(p) AxisTitle(p)))
        Next
    End Sub

    ''' <summary>
    ''' The first series with this PCode whose table has support info for it supplies the units. For
    ''' example, PCode "DO" with units " mg/L " gives "DO (mg/L)". Blank units or no info give the
    ''' bare PCode.
    ''' </summary>
    Private Function AxisTitle(PCode As String) As String
        For Each s As clsSeries In Series
            If s.PCode = PCode AndAlso s.Table IsNot Nothing AndAlso s.Table.PCodeSupport IsNot Nothing AndAlso s.Table.PCodeSupport.ContainsKey(PCode) Then
                Dim u As String = s.Table.PCodeSupport(PCode).Units
                Return If(String.IsNullOrWhiteSpace(u), PCode, $"{PCode} ({u.Trim})")
            End If
        Next
        Return PCode
    End Function

    ''' <summary>Recomputes the X scale of profile-like graphs from their data.</summary>
    Friend Async Function ResetProfileScales() As Task
        ' Only series flagged for reload are fetched; suspended and calculated series are skipped.
        For Each s As clsSeries In Series
            If s.SuspendGetData OrElse s.IsCalc Then Continue For
            If s._NeedsReload Then Await s.GetData(CancellationToken.None)
        Next
        With Zed.GraphPane
            .XAxis.Scale.MinAuto = True
            .XAxis.Scale.MaxAuto = True
            ' After auto-scaling is switched on, these two types get fixed X limits: 0 to 1 for
            ' Probability and 0 to 100 for FlowDuration.
            If _GraphType = enumGraphType.Probability OrElse _GraphType = enumGraphType.FlowDuration Then
                .XAxis.Scale.Min = 0
                .XAxis.Scale.Max = If(_GraphType = enumGraphType.Probability, 1, 100)
            End If
        End With
        Zed.AxisChange()
    End Function

#End Region

#Region "Series"

    ''' <summary>A new, empty series of the class that draws GraphType.</summary>
    Friend Shared Function CreateSeries(GraphType As enumGraphType, Zed As ZedGraphControl) As clsSeries
        ' Prob_BoxWhisker shares the probability class. TimeSeries, Profile_Animation and any
        ' other type fall to clsSeriesTimeSeries.
        Select Case GraphType
            Case enumGraphType.Profile : Return New clsSeriesLongProfile(Zed)
            Case enumGraphType.Depth : Return New clsSeriesDepthProfile(Zed)
            Case enumGraphType.Width : Return New clsSeriesWidthProfile(Zed)
            Case enumGraphType.Scatter : Return New clsSeriesScatter(Zed)
            Case enumGraphType.Histogram : Return New clsSeriesHistogram(Zed)
            Case enumGraphType.Probability, enumGraphType.Prob_BoxWhisker : Return New clsSeriesProbability(Zed)
            Case enumGraphType.FlowDuration : Return New clsSeriesFlowDuration(Zed)
            Case Else : Return New clsSeriesTimeSeries(Zed)
        End Select
    End Function

    ''' <summary>
    ''' Adds a series of this tab's graph type for a station and PCode of a table and loads its data.
    ''' Calculated series (CalcPointsX/Y given) take their points from the lists instead.
    ''' Returns False (and adds nothing) when the table has no data for the series.
    ''' </summary>
    Friend Async Function AddSeries(tbl As clsTable, StationID As String, PCode As String, DateTime As Date, TimeWindow As enumTimeWindow, AggregationPeriod As enumAggregationPeriod,
                                    StationList As String, PCodeList As String, DateList As String, YAxis As clsSeries.enumYAxis, YAxisIndex As clsSeries.enumYAxisIndex,
                                    AutoYAxisIndex As Boolean, MoreCriteria As clsMoreCriteria, CalcPointsX As String, CalcPointsY As String, IsLoading As Boolean,
                                    ct As CancellationToken) As Task(Of Boolean)
        ' SuspendGetData stays True while the properties are assigned. It is cleared only just
        ' before the one explicit GetData call, and calculated series keep it True.
        Dim s As clsSeries = CreateSeries(_GraphType, Zed)
        With s
            .SuspendGetData = True
            .Table = tbl
            .StationID = StationID
            .PCode = PCode
            .DateTime = DateTime
            .TimeWindow = TimeWindow
            .AggregationPeriod = AggregationPeriod
            .StationList = StationList
            .PCodeList = PCodeList
            .DateList = DateList
            .MoreCriteria = MoreCriteria
            .YAxis = YAxis
            If AutoYAxisIndex Then
                ' One axis per PCode: a PCode already on this side keeps its axis, a new one takes the next.
                Dim used As New List(Of String)
                ' Example: the left side holds DO on axis 0 and TEMP on axis 1. Adding TEMP again
                ' reuses axis 1; adding PH finds two used PCodes and takes axis 2. Once five
                ' PCodes are present, Math.Min keeps the index at 4.
                Dim idx As Integer = -1
                For Each other As clsSeries In Series
                    If other.YAxis = YAxis Then
                        If other.PCode = PCode Then idx = other.YAxisIndex : Exit For
                        If Not used.Contains(other.PCode) Then used.Add(other.PCode)
                    End If
                Next
                .YAxisIndex = If(idx >= 0, idx, Math.Min(used.Count, NumYAxes - 1))
            Else
                .YAxisIndex = YAxisIndex
            End If
            ' For a scatter series, the X variable starts as the same station and PCode lists as
            ' Y.
            If TypeOf s Is clsSeriesScatter Then
                With CType(s, clsSeriesScatter)
                    .StationIDX = StationID
                    .PCodeX = PCode
                    .PCodeListX = PCodeList
                End With
            End If
            ' The color index is Series.Count, the position the new series will take. The symbols
            ' share the line color.
            .LineColor = GraphOptions.DefaultSeriesColor(Series.Count)
            .SymbolFillColor = .LineColor
            .SymbolBorderColor = .LineColor
            If GraphOptions.LineType <> clsGraphOptions.enumLineType.Default Then .LineType = GraphOptions.LineType
            .GetDefaultLabel()
        End With
        ' Points are split on ";" or "," and parsed with the invariant culture. For example,
        ' "1;2;3" with "4,5,6" gives (1,4), (2,5) and (3,6); extra entries in the longer list are
        ' ignored. These series load no data and cause no AxisChange.
        If Not String.IsNullOrEmpty(CalcPointsX) Then
            s.IsCalc = True
            Dim xs() As String = CalcPointsX.Split(";"c, ","c)
            Dim ys() As String = CalcPointsY.Split(";"c, ","c)
            For i As Integer = 0 To Math.Min(xs.Length, ys.Length) - 1
                s.ZedCurve.AddPoint(Double.Parse(xs(i), Globalization.CultureInfo.InvariantCulture), Double.Parse(ys(i), Globalization.CultureInfo.InvariantCulture))
            Next
            Series.Add(s)
            Return True
        End If
        s.SuspendGetData = False
        Dim ok As Boolean
        Try
            ok = Await s.GetData(ct)
        Catch ex As OperationCanceledException
            ok = False
        End Try
        ' The series is discarded only when loading failed and no points arrived, so a partial
        ' load is kept.
        If Not ok AndAlso s.ZedCurve.NPts = 0 Then
            s.RemoveZedCurve()
            Return False
        End If
        Series.Add(s)
        ' Rescales so that automatic axes include the new data.
        Zed.AxisChange()
        Return True
    End Function

    ''' <summary>
    ''' Adds a calculated series (fit, limit, copy) drawn with Curve, of the same class and on the
    ''' same axes as Source; Notes become its statistics text, shown when StatsVisible.
    ''' </summary>
    Friend Sub AddSeries(Source As clsSeries, Curve As LineItem, Notes As String, StatsVisible As Boolean)
        ' The new series' own curve is taken out of the pane and Curve replaces it. Curve's axis
        ' flags are copied from Source so it plots on the same axes.
        Dim s As clsSeries = CreateSeries(_GraphType, Zed)
        Zed.GraphPane.CurveList.Remove(s.ZedCurve)
        s.IsCalc = True
        s.SuspendGetData = True
        If Source IsNot Nothing Then
            s.Table = Source.Table
            s.StationID = Source.StationID
            s.PCode = Source.PCode
            s.DateTime = Source.DateTime
            s.TimeWindow = Source.TimeWindow
            s.AggregationPeriod = Source.AggregationPeriod
            Curve.IsX2Axis = Source.ZedCurve.IsX2Axis
            Curve.IsY2Axis = Source.ZedCurve.IsY2Axis
            Curve.YAxisIndex = Source.ZedCurve.YAxisIndex
        End If
        s.ZedCurve = Curve
        ' AutoLabel is turned off so the label comes from Curve and is not rebuilt.
        s.AutoLabel = False
        s.StatsText = Notes
        s.StatsVisible = StatsVisible
        Series.Add(s)
    End Sub

    ''' <summary>Adds a series that exists only as points (pasted or computed).</summary>
    Friend Sub AddSeries(Curve As LineItem, Notes As String)
        ' Without a source, no table fields or axis flags are copied and the statistics stay
        ' hidden.
        AddSeries(Nothing, Curve, Notes, False)
    End Sub

    ''' <summary>True when the table is a model output whose own time steps can be used as the time window.</summary>
    Friend Function CanUseBMDWindow(tbl As clsTable) As Boolean
        Return tbl IsNot Nothing AndAlso tbl.IsBMD AndAlso (_GraphType = enumGraphType.Profile OrElse _GraphType = enumGraphType.Width)
    End Function

    ''' <summary>
    ''' Series reload one at a time in list order, with no cancellation. Calculated series keep
    ''' their points. The title is rebuilt before the axes are rescaled.
    ''' </summary>
    Friend Async Function RefreshAsync() As Task
        For Each s As clsSeries In Series
            If Not s.IsCalc Then Await s.GetData(CancellationToken.None)
        Next
        SetGraphTitle()
        Zed.AxisChange()
        Zed.Refresh()
    End Function

    Friend Async Function SetSeriesAggregationPeriod(Period As enumAggregationPeriod) As Task
        ' The period is also stored in AnimationInfo, next to the time window and date set by the
        ' methods below.
        AnimationInfo.AggregationPeriod = Period
        For Each s As clsSeries In Series
            If s.IsCalc Then Continue For
            s.AggregationPeriod = Period
            Await s.GetData(CancellationToken.None)
        Next
        Zed.AxisChange()
        Zed.Refresh()
    End Function

    Friend Async Function SetSeriesTimeWindow(Window As enumTimeWindow) As Task
        AnimationInfo.TimeWindow = Window
        For Each s As clsSeries In Series
            If s.IsCalc Then Continue For
            s.TimeWindow = Window
            Await s.GetData(CancellationToken.None)
        Next
        Zed.AxisChange()
        Zed.Refresh()
    End Function

    ''' <summary>
    ''' Moves every profile-like series to DateTime (the animation step) and reloads it; a
    ''' TimeWindow of -1 keeps each series' own window.
    ''' </summary>
    Friend Async Function SetSeriesDateTime(DateTime As Date, Optional TimeWindow As enumTimeWindow = -1, Optional ct As CancellationToken = Nothing) As Task
        ' Only profile-like types reload their data. A time-series graph instead shows the date as
        ' a vertical line.
        AnimationInfo.DateTime = DateTime
        For Each s As clsSeries In Series
            If s.IsCalc Then Continue For
            Select Case _GraphType
                Case enumGraphType.Profile, enumGraphType.Width, enumGraphType.Depth, enumGraphType.Profile_Animation
                    s.DateTime = DateTime
                    If TimeWindow <> -1 Then s.TimeWindow = TimeWindow
                    Await s.GetData(ct)
            End Select
        Next
        If _GraphType = enumGraphType.TimeSeries Then
            ' Time series mark the animation date with a vertical line.
            Zed.GraphPane.GraphObjList.RemoveAll(Function(o) "AnimDate".Equals(o.Tag))
            ' X is the date in OLE form and Y runs from 0 to 1 of the chart height
            ' (XScaleYChartFraction), so the line spans the full height at that date.
            Dim ln As New LineObj(Color.Gray, DateTime.ToOADate, 0, DateTime.ToOADate, 1)
            ln.Location.CoordinateFrame = CoordType.XScaleYChartFraction
            ln.Tag = "AnimDate"
            Zed.GraphPane.GraphObjList.Add(ln)
        End If
        Zed.AxisChange()
        Zed.Refresh()
    End Function

    ''' <summary>Writes the points of every series to a CSV file and opens it with the spreadsheet program.</summary>
    Friend Async Function SendToExcelAsync() As Task
        ' The file goes to the temp folder under the tab's name and is overwritten by each export
        ' with that name.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath, $"{If(Name = "", "Graph", Name)}.csv")
        Dim sb As New Text.StringBuilder
        For Each s As clsSeries In Series
            ' Quotes in the label become apostrophes so the quoted label stays a single CSV field.
            sb.AppendLine($"""{s.Label.Replace("""", "'")}""")
            sb.AppendLine(If(Zed.GraphPane.XAxis.Type = AxisType.Date, "Date_Time,Value", "X,Y"))
            For i As Integer = 0 To s.ZedCurve.NPts - 1
                Dim p As PointPair = s.ZedCurve.Points(i)
                If p.X = Double.MaxValue Then Continue For
                ' Date axes write X as sortable text. Other values use the invariant culture, so
                ' the decimal separator is a period in any locale.
                Dim x As String = If(Zed.GraphPane.XAxis.Type = AxisType.Date, Date.FromOADate(p.X).ToString("yyyy-MM-dd HH:mm:ss"), p.X.ToString(Globalization.CultureInfo.InvariantCulture))
                sb.AppendLine($"{x},{p.Y.ToString(Globalization.CultureInfo.InvariantCulture)}")
            Next
            sb.AppendLine()
        Next
        ' The file is written off the calling thread.
        Await Task.Run(Sub() IO.File.WriteAllText(file, sb.ToString))
        Try
            ' UseShellExecute opens the file with whatever program is associated with .csv. If
            ' that fails, the message tells the user where the file is.
            Process.Start(New ProcessStartInfo(file) With {.UseShellExecute = True})
        Catch ex As Exception
            WRDB.Controls.frmInfoMsg.ShowInfoMsg("Send to Excel", $"The graph data were written to {file}; no program is registered to open it.")
        End Try
    End Function

    ''' <summary>A copy of Tab on a new ZedGraph control: settings and series (data reloaded).</summary>
    Friend Shared Async Function Clone(Tab As clsGraphTab) As Task(Of clsGraphTab)
        ' ProfileXPlot is set before GraphType because the GraphType setter runs ResetAxes, which
        ' reads ProfileXPlot.
        Dim z As New ZedGraphControl With {.Dock = DockStyle.Fill}
        Dim t As New clsGraphTab(z)
        t.Name = Tab.Name
        t.ProfileXPlot = Tab.ProfileXPlot
        t.GraphType = Tab.GraphType
        t.AnimationInfo = Tab.AnimationInfo
        ' The title text and visibility are copied as they are and are not rebuilt here.
        z.GraphPane.Title.Text = Tab.Zed.GraphPane.Title.Text
        z.GraphPane.Title.IsVisible = Tab.Zed.GraphPane.Title.IsVisible
        t.GraphOptions.AutoGraphTitle = Tab.GraphOptions.AutoGraphTitle
        For Each s As clsSeries In Tab.Series
            ' Calculated series get a cloned curve. Data series are reloaded through AddSeries
            ' with their fixed axis index, and their formatting is then copied onto the newest
            ' series.
            If s.IsCalc Then
                t.AddSeries(s, CType(s.ZedCurve.Clone, LineItem), s.StatsText, s.StatsVisible)
            Else
                Await t.AddSeries(s.Table, s.StationID, s.PCode, s.DateTime, s.TimeWindow, s.AggregationPeriod, s.StationList, s.PCodeList, s.DateList, s.YAxis, s.YAxisIndex, False, s.MoreCriteria, "", "", True, CancellationToken.None)
                Dim n As clsSeries = t.Series.Last
                n.Label = s.Label
                n.LineColor = s.LineColor
                n.LineType = s.LineType
                n.LineWidth = s.LineWidth
                n.SymbolType = s.SymbolType
                n.SymbolSize = s.SymbolSize
            End If
        Next
        For Each o As GraphObj In Tab.Zed.GraphPane.GraphObjList
            ' Only untagged objects are copied, so tagged ones such as the animation date line
            ' ("AnimDate") are left out.
            If o.Tag Is Nothing Then z.GraphPane.GraphObjList.Add(CType(CType(o, ICloneable).Clone, GraphObj))
        Next
        ' Auto-scales the copy to its freshly loaded data.
        t.ZoomExtents(Nothing, Nothing)
        Return t
    End Function

#End Region

#Region "Zoom"

    ''' <summary>
    ''' Saves only the XAxis and first YAxis limits, matching what ZoomPrevious restores.
    ''' </summary>
    Private Sub PushZoom()
        With Zed.GraphPane
            _ZoomStack.Add((.XAxis.Scale.Min, .XAxis.Scale.Max, .YAxis.Scale.Min, .YAxis.Scale.Max))
        End With
    End Sub

    ''' <summary>Autoscales every axis to the data.</summary>
    Friend Sub ZoomExtents(sender As Object, e As EventArgs)
        ' The limits before this command are pushed so that ZoomPrevious can return to them.
        PushZoom()
        With Zed.GraphPane
            For Each a As Axis In New Axis() {.XAxis, .X2Axis}.Concat(.YAxisList).Concat(.Y2AxisList)
                a.Scale.MinAuto = True
                a.Scale.MaxAuto = True
            Next
        End With
        Zed.AxisChange()
        Zed.Invalidate()
    End Sub

    ''' <summary>Zooms to the limits the user set on the axes (the current manual scales).</summary>
    Friend Sub ZoomLimits(sender As Object, e As EventArgs)
        PushZoom()
        ' Uses ZedGraph's own zoom history to go back to its first saved state.
        Zed.ZoomOutAll(Zed.GraphPane)
        Zed.AxisChange()
        Zed.Invalidate()
    End Sub

    Friend Sub ZoomPrevious(sender As Object, e As EventArgs)
        ' With nothing on this stack, ZedGraph's own zoom history is used. Otherwise the last
        ' entry is popped and its X and primary Y limits are written back.
        If _ZoomStack.Count = 0 Then
            Zed.ZoomOut(Zed.GraphPane)
        Else
            Dim z = _ZoomStack.Last
            _ZoomStack.RemoveAt(_ZoomStack.Count - 1)
            With Zed.GraphPane
                .XAxis.Scale.Min = z.XMin : .XAxis.Scale.Max = z.XMax
                .YAxis.Scale.Min = z.YMin : .YAxis.Scale.Max = z.YMax
            End With
        End If
        Zed.AxisChange()
        Zed.Invalidate()
    End Sub

#End Region

#Region "Drawing"

    ''' <summary>In draw mode the first click fixes one corner and the second places the object (chart-fraction coordinates).</summary>
    Private Function Zed_MouseDownEvent(sender As ZedGraphControl, e As MouseEventArgs) As Boolean Handles Zed.MouseDownEvent
        ' Returning False lets ZedGraph handle the click normally (zoom, pan); returning True
        ' consumes it.
        If DrawMode = enumDrawMode.None OrElse e.Button <> MouseButtons.Left Then Return False
        Dim r As RectangleF = Zed.GraphPane.Chart.Rect
        ' Converts pixels to chart fractions. For example, with Chart.Rect left 100 and width 400,
        ' a click at x 300 gives 0.5. Y is measured from the top, so 0 is the top edge and 1 the
        ' bottom, matching ChartFraction.
        Dim p As New PointF(CSng((e.X - r.Left) / r.Width), CSng((e.Y - r.Top) / r.Height))
        If DrawMode = enumDrawMode.FirstPoint Then
            _DrawStart = p
            ' A text box needs only one click. An empty or cancelled input adds nothing, and draw
            ' mode ends either way.
            If DrawType = enumDrawType.Textbox Then
                Dim text As String = InputBox("Enter the text:", "Text Box")
                If text <> "" Then AddDrawObject(p, p, text)
                DrawMode = enumDrawMode.None
            Else
                DrawMode = enumDrawMode.SecondPoint
            End If
        Else
            AddDrawObject(_DrawStart, p, "")
            DrawMode = enumDrawMode.None
        End If
        ' A cross cursor shows while the second point is awaited.
        Zed.Cursor = If(DrawMode = enumDrawMode.None, Cursors.Default, Cursors.Cross)
        Zed.Invalidate()
        Return True
    End Function

    ''' <summary>
    ''' The arrowhead size is at least 12 and grows as four times the width (width 5 gives 20).
    ''' Boxes and ellipses are normalised to a top-left corner and positive size, so the two clicks
    ''' may be in any order.
    ''' </summary>
    Friend Sub AddDrawObject(p1 As PointF, p2 As PointF, Text As String)
        Dim o As GraphObj
        Select Case DrawType
            Case enumDrawType.Arrow
                o = New ArrowObj(DrawColor, Math.Max(12, DrawWidth * 4), p1.X, p1.Y, p2.X, p2.Y)
                CType(o, ArrowObj).Line.Width = DrawWidth
            Case enumDrawType.Box
                o = New BoxObj(Math.Min(p1.X, p2.X), Math.Min(p1.Y, p2.Y), Math.Abs(p2.X - p1.X), Math.Abs(p2.Y - p1.Y), DrawColor, Color.Transparent)
                CType(o, BoxObj).Border.Width = DrawWidth
            Case enumDrawType.Ellipse
                o = New EllipseObj(Math.Min(p1.X, p2.X), Math.Min(p1.Y, p2.Y), Math.Abs(p2.X - p1.X), Math.Abs(p2.Y - p1.Y), DrawColor, Color.Transparent)
                CType(o, EllipseObj).Border.Width = DrawWidth
            Case enumDrawType.Textbox, enumDrawType.Label, enumDrawType.RedrawTextbox
                ' Text objects use only p1 and the default font; DrawColor and DrawWidth are not
                ' applied to them.
                o = New TextObj(Text, p1.X, p1.Y, CoordType.ChartFraction, AlignH.Center, AlignV.Center)
            Case Else
                o = New LineObj(DrawColor, p1.X, p1.Y, p2.X, p2.Y)
                CType(o, LineObj).Line.Width = DrawWidth
        End Select
        ' Set for every kind, so the coordinates are read as chart fractions and the object keeps
        ' its place in the chart area when the axes rescale.
        o.Location.CoordinateFrame = CoordType.ChartFraction
        Zed.GraphPane.GraphObjList.Add(o)
    End Sub

#End Region

    ''' <summary>
    ''' Detaches each series' curve and empties the list, as Reset does, without touching the rest
    ''' of the pane.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each s As clsSeries In Series
            s.RemoveZedCurve()
        Next
        Series.Clear()
    End Sub

End Class
