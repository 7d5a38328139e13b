' Abstract base for one plotted series: it owns a main ZedGraph LineItem, added to the pane when
' the series is built, and a measured-data LineItem that this class styles but does not add to the
' pane itself, and it maps its own line, symbol and axis enums onto both curves. Setting Table,
' StationID, PCode, DateTime, TimeWindow or AggregationPeriod raises _NeedsReload. Subclasses
' override GetData and call the base first, which puts the curve back on the pane and removes old
' box-whisker objects; they then read rows through GetResultsTable and the date window from
' GetMinMaxDate. Every graph object drawn for the series carries Tag = Me, so Visible and
' ClearBWSymbols can find them; the statistics box is tagged "Stats" instead and is tracked
' through _StatsObj. RefreshActiveTab rescales the axes and repaints after any of these changes.
Imports System.ComponentModel
Imports System.Threading
Imports ZedGraph

''' <summary>
''' Base of every series: one station/PCode from one table, drawn as a ZedGraph curve on the tab's
''' pane. Subclasses fetch the data (GetData) for their graph type; this class holds identity,
''' axis and format settings, the statistics box, and box-and-whisker drawing.
''' </summary>
Public MustInherit Class clsSeries

    Public Enum enumLineType
        None = -1
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
        Bars
    End Enum

    Public Enum enumSymbolType
        None = -1
        Circle
        Square
        Diamond
        Triangle
        TriangleDn
        Star
        XCross
        Plus
        HDash
        VDash
        Box_Whisker
        BW_Outliers
    End Enum

    Public Enum enumXAxis
        X1
        X2
    End Enum

    Public Enum enumYAxis
        Left
        Right
    End Enum

    Public Enum enumYAxisIndex
        Axis_1
        Axis_2
        Axis_3
        Axis_4
        Axis_5
    End Enum

    ''' <summary>Where an aggregated value is plotted within its period.</summary>
    Protected Friend Enum enumAggAssign
        Start
        Middle
        [End]
    End Enum

    ''' <summary>
    ''' The twelve colours cycle through DefaultColor as series are added.
    ''' </summary>
    Private Shared ReadOnly Palette() As Color = {Color.Blue, Color.Red, Color.Green, Color.Magenta, Color.DarkOrange, Color.Teal, Color.Brown, Color.Purple, Color.Olive, Color.Navy, Color.Crimson, Color.DarkCyan}

    Friend Shared Function DefaultColor(i As Integer) As Color
        ' Math.Abs lets a negative index wrap as well. For example, i = 14 gives 14 Mod 12 = 2,
        ' which is Green.
        Return Palette(Math.Abs(i) Mod Palette.Length)
    End Function

    Protected Friend _Zed As ZedGraphControl
    Protected Friend _GraphType As enumGraphType
    Protected Friend _StationID As String = ""
    Protected Friend _PCode As String = ""
    Protected Friend _DateTime As Date = Date.MinValue
    Protected Friend _LineType As enumLineType = enumLineType.Solid
    Protected Friend _SymbolType As enumSymbolType = enumSymbolType.None
    ''' <summary>
    ''' Starts True, so a new series counts as needing a load.
    ''' </summary>
    Protected Friend _NeedsReload As Boolean = True
    Protected Friend AggAssign As enumAggAssign = enumAggAssign.Middle

    Private _Table As clsTable
    Private _StatsObj As TextObj
    Private _ZedCurve As LineItem
    Private _ZedCurveMeas As LineItem

    Friend Sub New(ByRef Zed As ZedGraphControl, GraphType As enumGraphType)
        _Zed = Zed
        _GraphType = GraphType
        ' The colour comes from the curve count before this series' curve is added. The first
        ' series on an empty pane gets Blue, and its measured curve gets the next colour, Red.
        Dim c As Color = DefaultColor(If(Zed Is Nothing, 0, Zed.GraphPane.CurveList.Count))
        _ZedCurve = New LineItem("", New PointPairList, c, ZedGraph.SymbolType.None, 1)
        _ZedCurve.Tag = Me
        ' The measured curve has its line hidden and circle symbols, so it shows points only.
        _ZedCurveMeas = New LineItem("", New PointPairList, DefaultColor(If(Zed Is Nothing, 1, Zed.GraphPane.CurveList.Count + 1)), ZedGraph.SymbolType.Circle, 1)
        _ZedCurveMeas.Line.IsVisible = False
        _ZedCurveMeas.Tag = Me
        If Zed IsNot Nothing Then Zed.GraphPane.CurveList.Add(_ZedCurve)
        ' These run after both curves exist, because the setters write to the curves;
        ' SymbolFillColor also reads the main curve's current fill visibility.
        SymbolSize = 6
        SymbolFillColor = c
        SymbolBorderColor = c
    End Sub

#Region "Data"

    <DisplayName("1. Table"), Category("(Data)"), Description("Data table (read-only)"), [ReadOnly](True)>
    Public Overridable Property Table As clsTable
        Get
            Return _Table
        End Get
        Set(value As clsTable)
            ' The ReadOnly attribute only affects the property grid; code can still replace the
            ' table, and doing so flags a reload.
            _Table = value
            _NeedsReload = True
        End Set
    End Property

    <DisplayName("5. Station ID"), Category("(Data)"), Description("Station ID (read-only)"), [ReadOnly](True)>
    Public Property StationID As String
        Get
            Return _StationID
        End Get
        Set(value As String)
            _StationID = value
            _NeedsReload = True
        End Set
    End Property

    <DisplayName("6. PCode"), Category("(Data)"), Description("PCode (read-only)"), [ReadOnly](True)>
    Public Property PCode As String
        Get
            Return _PCode
        End Get
        Set(value As String)
            _PCode = value
            _NeedsReload = True
        End Set
    End Property

    <Browsable(False)>
    Public Property DateTime As Date
        Get
            Return _DateTime
        End Get
        Set(value As Date)
            _DateTime = value
            _NeedsReload = True
        End Set
    End Property

    <Browsable(False)> Public Property StationList As String = ""
    <Browsable(False)> Public Property PCodeList As String = ""
    <Browsable(False)> Public Property DateList As String = ""

    Private _TimeWindow As enumTimeWindow = enumTimeWindow.None
    <Browsable(False)>
    Public Property TimeWindow As enumTimeWindow
        Get
            Return _TimeWindow
        End Get
        Set(value As enumTimeWindow)
            _TimeWindow = value
            _NeedsReload = True
        End Set
    End Property

    Private _AggregationPeriod As enumAggregationPeriod = enumAggregationPeriod.None
    <Browsable(False)>
    Public Property AggregationPeriod As enumAggregationPeriod
        Get
            Return _AggregationPeriod
        End Get
        Set(value As enumAggregationPeriod)
            _AggregationPeriod = value
            _NeedsReload = True
        End Set
    End Property

    <Browsable(False)> Public Property MoreCriteria As clsMoreCriteria

    <Browsable(False)> Public Property IsCalc As Boolean
    <Browsable(False)> Public Property AutoLabel As Boolean = True
    <Browsable(False)> Public Property SuspendGetData As Boolean

    ''' <summary>Length in minutes of a time window.</summary>
    Friend Function TimeWindowMin(tw As enumTimeWindow) As Double
        ' An enum value outside the minutes table gives 0 minutes. GetMinMaxDate then shrinks the
        ' window to the single instant DateTime.
        If tw < 0 OrElse tw >= TimeWindowMinutes.Length Then Return 0
        Return TimeWindowMinutes(tw)
    End Function

    ''' <summary>
    ''' Date range the series reads for its DateTime: the whole record for "All", the instant for
    ''' "None" and "BMD", else the time window centred on DateTime.
    ''' </summary>
    Protected Friend Sub GetMinMaxDate(ByRef MinDate As Date, ByRef MaxDate As Date)
        ' For example, a 1440-minute window at 12:00 gives a half of 720 minutes, so the range
        ' runs from 00:00 to 24:00 of that day.
        Select Case _TimeWindow
            Case enumTimeWindow.All
                MinDate = Date.MinValue : MaxDate = Date.MaxValue
            Case enumTimeWindow.None, enumTimeWindow.BMD
                MinDate = _DateTime : MaxDate = _DateTime
            Case Else
                Dim half As Double = TimeWindowMin(_TimeWindow) / 2
                ' Each side is only shifted when there is room. Otherwise AddMinutes would pass
                ' Date.MinValue or Date.MaxValue and throw, so near either end the bound is
                ' clamped to that extreme.
                MinDate = If(_DateTime.Subtract(Date.MinValue).TotalMinutes > half, _DateTime.AddMinutes(-half), Date.MinValue)
                MaxDate = If(Date.MaxValue.Subtract(_DateTime).TotalMinutes > half, _DateTime.AddMinutes(half), Date.MaxValue)
        End Select
    End Sub

    ''' <summary>Fetches the data and fills the curve; subclasses call this first.</summary>
    Friend Overridable Async Function GetData(ct As CancellationToken) As Task(Of Boolean)
        ' Puts the curve back if RemoveZedCurve took it off, so a reload restores it. Clearing the
        ' box-whisker objects first stops a redraw from stacking new symbols on top of old ones.
        If _Zed IsNot Nothing AndAlso Not _Zed.GraphPane.CurveList.Contains(_ZedCurve) Then _Zed.GraphPane.CurveList.Add(_ZedCurve)
        ClearBWSymbols()
        ' Only there so the method is async; the token is not used in the base.
        Await Task.CompletedTask
        Return True
    End Function

    ''' <summary>
    ''' Date_Time and Result rows of this series' station and PCode, filtered by MoreCriteria (the
    ''' simulated values for calibration tables).
    ''' </summary>
    Protected Friend Async Function GetResultsTable(ct As CancellationToken) As Task(Of DataTable)
        ' Calibration tables ignore MoreCriteria and return the simulated values only.
        If Table.TableType = clsTable.enumTableType.Calibration Then
            Return Await Table.Calibration.GetData(_StationID, _PCode, clsCalibration.enumDataType.Simulated, ct)
        End If
        Dim mc As clsMoreCriteria = MoreCriteria
        ' A ToString of "None" is used as the test for "no filter set"; in that case the
        ' unfiltered call is made, with open numeric ranges and no code lists.
        If mc Is Nothing OrElse mc.ToString = "None" Then
            Return Await Table.GetResultsAsync(_StationID, _PCode, #1/1/1000#, #1/1/1000#, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue, Nothing, Nothing, Nothing, Nothing, ct)
        End If
        ' The S codes are passed before the Q codes here; keep this order matched to
        ' GetResultsAsync's parameters when editing. lstStationTypes is not passed on.
        Return Await Table.GetResultsAsync(_StationID, _PCode, mc.MinDate, mc.MaxDate, mc.MinDepth, mc.MaxDepth, mc.MinWidth, mc.MaxWidth, mc.lstCCodes, mc.lstLCodes, mc.lstSCodes, mc.lstQCodes, ct)
    End Function

    Friend Overridable Sub GetDefaultLabel()
        ' For example, PCode DO at station ST1 gives "DO at ST1". AutoLabel marks the label as
        ' generated.
        Label = String.Format("{0} at {1}", _PCode, _StationID)
        AutoLabel = True
    End Sub

    Friend Async Function ReplaceTable(tbl As clsTable) As Task
        ' Setting Table raises _NeedsReload before the data is fetched again; the fetch cannot be
        ' cancelled.
        Table = tbl
        Await GetData(CancellationToken.None)
    End Function

    ''' <summary>PCodes of the table at Station, separated by ";".</summary>
    Friend Function GetPCodeList(Station As String) As String
        If Table Is Nothing Then Return ""
        ' Task.Run starts the fetch on the thread pool and .Result blocks the caller until it
        ' finishes. Any exception surfaces as an AggregateException. A missing table or a Nothing
        ' list gives "".
        Dim lst = Task.Run(Function() Table.GetPCodeList(Station, CancellationToken.None)).Result
        Return If(lst Is Nothing, "", String.Join(";", lst))
    End Function

    ''' <summary>Dates of the table for Station and PCode, separated by ";".</summary>
    Friend Function GetDateList(Station As String, PCode As String) As String
        If Table Is Nothing Then Return ""
        ' Works the same way as GetPCodeList: it blocks until the list arrives and joins the dates
        ' with ";".
        Dim lst = Task.Run(Function() Table.GetDateList(Station, PCode)).Result
        Return If(lst Is Nothing, "", String.Join(";", lst))
    End Function

#End Region

#Region "Curves and axes"

    <Browsable(False)>
    Public Property ZedCurve As LineItem
        Get
            Return _ZedCurve
        End Get
        Set(value As LineItem)
            If _Zed IsNot Nothing Then
                ' The new curve takes the old one's place in CurveList, which keeps its drawing
                ' and legend order; if the old curve is not on the pane, the new one is appended.
                Dim i As Integer = _Zed.GraphPane.CurveList.IndexOf(_ZedCurve)
                If i >= 0 Then _Zed.GraphPane.CurveList(i) = value Else _Zed.GraphPane.CurveList.Add(value)
            End If
            _ZedCurve = value
            ' Tag links the curve back to this series for lookups by tag.
            _ZedCurve.Tag = Me
        End Set
    End Property

    <Browsable(False)>
    Public Property ZedCurveMeas As LineItem
        Get
            Return _ZedCurveMeas
        End Get
        Set(value As LineItem)
            ' Unlike the ZedCurve setter, this neither touches the pane nor sets Tag.
            _ZedCurveMeas = value
        End Set
    End Property

    ''' <summary>Takes the curves, the statistics box and the box-whisker symbols off the pane.</summary>
    Friend Sub RemoveZedCurve()
        If _Zed Is Nothing Then Return
        With _Zed.GraphPane
            ' Removing an item that is not in the list does nothing, so calling this twice is
            ' harmless.
            .CurveList.Remove(_ZedCurve)
            .CurveList.Remove(_ZedCurveMeas)
            ' _StatsObj keeps its reference, so a later UpdateStatsObj removes it again, which
            ' does nothing.
            If _StatsObj IsNot Nothing Then .GraphObjList.Remove(_StatsObj)
        End With
        ClearBWSymbols()
    End Sub

    <DisplayName("2. Label"), Category("(Data)"), Description("Legend entry for the series")>
    Public Overridable Property Label As String
        Get
            ' The label is stored on the curve itself, and ToString returns it.
            Return _ZedCurve.Label.Text
        End Get
        Set(value As String)
            _ZedCurve.Label.Text = value
        End Set
    End Property

    <DisplayName("1. Visible"), Category("Format"), Description("Show or hide the series")>
    Public Property Visible As Boolean
        Get
            Return _ZedCurve.IsVisible
        End Get
        Set(value As Boolean)
            ' Applies to both curves and to the legend entry.
            _ZedCurve.IsVisible = value
            _ZedCurveMeas.IsVisible = value
            _ZedCurve.Label.IsVisible = value
            If _Zed IsNot Nothing Then
                ' Toggles the box-whisker objects tagged with this series. The statistics box is
                ' tagged "Stats", so it is not changed here.
                For Each o As GraphObj In _Zed.GraphPane.GraphObjList
                    If o.Tag Is Me Then o.IsVisible = value
                Next
            End If
        End Set
    End Property

    <DisplayName("X Axis"), Category("Axes")>
    Public Property XAxis As enumXAxis
        Get
            Return If(_ZedCurve.IsX2Axis, enumXAxis.X2, enumXAxis.X1)
        End Get
        Set(value As enumXAxis)
            _ZedCurve.IsX2Axis = (value = enumXAxis.X2)
            ' The measured curve mirrors the main curve, so both are plotted against the same
            ' scale.
            _ZedCurveMeas.IsX2Axis = _ZedCurve.IsX2Axis
        End Set
    End Property

    <DisplayName("Y Axis"), Category("Axes")>
    Public Property YAxis As enumYAxis
        Get
            Return If(_ZedCurve.IsY2Axis, enumYAxis.Right, enumYAxis.Left)
        End Get
        Set(value As enumYAxis)
            _ZedCurve.IsY2Axis = (value = enumYAxis.Right)
            _ZedCurveMeas.IsY2Axis = _ZedCurve.IsY2Axis
            ' Shows the newly chosen axis; the axis used before stays as it was.
            ShowAxis()
        End Set
    End Property

    <DisplayName("Y Axis Index"), Category("Axes")>
    Public Property YAxisIndex As enumYAxisIndex
        Get
            ' ZedGraph stores a plain integer, and Axis_1 = 0 is the first axis of the chosen
            ' side.
            Return _ZedCurve.YAxisIndex
        End Get
        Set(value As enumYAxisIndex)
            _ZedCurve.YAxisIndex = value
            _ZedCurveMeas.YAxisIndex = value
            ShowAxis()
        End Set
    End Property

    ''' <summary>Makes the Y axis this series is drawn on visible.</summary>
    Private Sub ShowAxis()
        If _Zed Is Nothing Then Return
        Dim lst As YAxisList = _Zed.GraphPane.YAxisList
        Dim lst2 As Y2AxisList = _Zed.GraphPane.Y2AxisList
        Dim i As Integer = _ZedCurve.YAxisIndex
        If _ZedCurve.IsY2Axis Then
            ' An index past the end of the list is ignored. For example, Axis_3 (index 2) with
            ' only two right-hand axes shows nothing.
            If i < lst2.Count Then lst2(i).IsVisible = True
        Else
            If i < lst.Count Then lst(i).IsVisible = True
        End If
    End Sub

#End Region

#Region "Format"

    <DisplayName("1. Line Type"), Category("Format: Lines")>
    Public Overridable Property LineType As enumLineType
        Get
            Return _LineType
        End Get
        Set(value As enumLineType)
            _LineType = value
            With _ZedCurve.Line
                ' None hides the line, and Case Else also leaves it Solid. Bars falls to Case Else
                ' too, so on this curve it draws as a visible solid line.
                .IsVisible = (value <> enumLineType.None)
                Select Case value
                    Case enumLineType.Dash : .Style = Drawing2D.DashStyle.Dash
                    Case enumLineType.Dot : .Style = Drawing2D.DashStyle.Dot
                    Case enumLineType.DashDot : .Style = Drawing2D.DashStyle.DashDot
                    Case enumLineType.DashDotDot : .Style = Drawing2D.DashStyle.DashDotDot
                    Case Else : .Style = Drawing2D.DashStyle.Solid
                End Select
            End With
        End Set
    End Property

    <DisplayName("2. Line Color"), Category("Format: Lines")>
    Public Property LineColor As Color
        Get
            Return _ZedCurve.Line.Color
        End Get
        Set(value As Color)
            _ZedCurve.Line.Color = value
        End Set
    End Property

    <DisplayName("3. Line Width"), Category("Format: Lines")>
    Public Property LineWidth As Single
        Get
            Return _ZedCurve.Line.Width
        End Get
        Set(value As Single)
            _ZedCurve.Line.Width = value
        End Set
    End Property

    <DisplayName("4. Smooth Curve"), Category("Format: Lines")>
    Public Property SmoothCurve As Boolean
        Get
            Return _ZedCurve.Line.IsSmooth
        End Get
        Set(value As Boolean)
            _ZedCurve.Line.IsSmooth = value
        End Set
    End Property

    <DisplayName("1. Symbol Type"), Category("Format: Symbols")>
    Public Overridable Property SymbolType As enumSymbolType
        Get
            Return _SymbolType
        End Get
        Set(value As enumSymbolType)
            _SymbolType = value
            Dim zs As ZedGraph.SymbolType
            Select Case value
                Case enumSymbolType.Circle : zs = ZedGraph.SymbolType.Circle
                Case enumSymbolType.Square : zs = ZedGraph.SymbolType.Square
                Case enumSymbolType.Diamond : zs = ZedGraph.SymbolType.Diamond
                Case enumSymbolType.Triangle : zs = ZedGraph.SymbolType.Triangle
                Case enumSymbolType.TriangleDn : zs = ZedGraph.SymbolType.TriangleDown
                Case enumSymbolType.Star : zs = ZedGraph.SymbolType.Star
                Case enumSymbolType.XCross : zs = ZedGraph.SymbolType.XCross
                Case enumSymbolType.Plus : zs = ZedGraph.SymbolType.Plus
                Case enumSymbolType.HDash : zs = ZedGraph.SymbolType.HDash
                Case enumSymbolType.VDash : zs = ZedGraph.SymbolType.VDash
                ' None, Box_Whisker and BW_Outliers all map to no ZedGraph symbol. Box-whisker
                ' marks are drawn as separate objects by AddBWSymbol.
                Case Else : zs = ZedGraph.SymbolType.None
            End Select
            _ZedCurve.Symbol.Type = zs
            _ZedCurve.Symbol.IsVisible = (zs <> ZedGraph.SymbolType.None)
            ' The measured curve falls back to circles, so its points stay visible when the main
            ' curve has no symbols.
            _ZedCurveMeas.Symbol.Type = If(zs = ZedGraph.SymbolType.None, ZedGraph.SymbolType.Circle, zs)
        End Set
    End Property

    ''' <summary>True when values are drawn as box-and-whisker symbols.</summary>
    <Browsable(False)>
    Public ReadOnly Property IsBoxWhisker As Boolean
        Get
            Return _SymbolType = enumSymbolType.Box_Whisker OrElse _SymbolType = enumSymbolType.BW_Outliers
        End Get
    End Property

    <DisplayName("2. Symbol Size"), Category("Format: Symbols")>
    Public Property SymbolSize As Single
        Get
            Return _ZedCurve.Symbol.Size
        End Get
        Set(value As Single)
            _ZedCurve.Symbol.Size = value
            _ZedCurveMeas.Symbol.Size = value
        End Set
    End Property

    <DisplayName("3. Symbol Fill"), Category("Format: Symbols")>
    Public Property SymbolFill As Boolean
        Get
            Return _ZedCurve.Symbol.Fill.IsVisible
        End Get
        Set(value As Boolean)
            ' New Fill objects are built each time: the main curve's uses the stored fill colour,
            ' and the measured curve's uses its own curve colour.
            _ZedCurve.Symbol.Fill = New Fill(SymbolFillColor)
            _ZedCurve.Symbol.Fill.IsVisible = value
            _ZedCurveMeas.Symbol.Fill = New Fill(_ZedCurveMeas.Color)
            _ZedCurveMeas.Symbol.Fill.IsVisible = value
        End Set
    End Property

    Private _SymbolFillColor As Color = Color.Blue
    <DisplayName("4. Symbol Fill Color"), Category("Format: Symbols")>
    Public Property SymbolFillColor As Color
        Get
            Return _SymbolFillColor
        End Get
        Set(value As Color)
            _SymbolFillColor = value
            ' Replacing the Fill would lose the old visibility, so it is read first and restored
            ' afterwards. Only the main curve is changed.
            Dim vis As Boolean = _ZedCurve.Symbol.Fill.IsVisible
            _ZedCurve.Symbol.Fill = New Fill(value)
            _ZedCurve.Symbol.Fill.IsVisible = vis
        End Set
    End Property

    <DisplayName("5. Symbol Border Color"), Category("Format: Symbols")>
    Public Property SymbolBorderColor As Color
        Get
            Return _ZedCurve.Symbol.Border.Color
        End Get
        Set(value As Color)
            ' Only the main curve's border is changed; the measured curve keeps its own.
            _ZedCurve.Symbol.Border.Color = value
        End Set
    End Property

#End Region

#Region "Statistics box"

    Private _StatsText As String = ""
    ''' <summary>Statistics of the last load; "\n" separates the lines.</summary>
    <Browsable(False)>
    Public Property StatsText As String
        Get
            Return _StatsText
        End Get
        Set(value As String)
            ' Nothing is stored as "". Line breaks are held as the two characters backslash and n,
            ' because VB strings have no escape sequences; UpdateStatsObj turns them into real
            ' line feeds.
            _StatsText = If(value, "")
            UpdateStatsObj()
        End Set
    End Property

    Private _StatsVisible As Boolean
    <DisplayName("1. Stats Visible"), Category("Statistics")>
    Public Property StatsVisible As Boolean
        Get
            Return _StatsVisible
        End Get
        Set(value As Boolean)
            _StatsVisible = value
            ' Every statistics setter rebuilds the box at once, so each change shows without a
            ' reload.
            UpdateStatsObj()
        End Set
    End Property

    Private _StatsFont As New Font("Segoe UI", 9, FontStyle.Regular, GraphicsUnit.Point)
    <DisplayName("2. Stats Font"), Category("Statistics")>
    Public Property StatsFont As Font
        Get
            Return _StatsFont
        End Get
        Set(value As Font)
            _StatsFont = value
            UpdateStatsObj()
        End Set
    End Property

    Private _StatsPosition As enumNotePosition = enumNotePosition.TopRight
    <DisplayName("3. Stats Position"), Category("Statistics")>
    Public Property StatsPosition As enumNotePosition
        Get
            Return _StatsPosition
        End Get
        Set(value As enumNotePosition)
            _StatsPosition = value
            UpdateStatsObj()
        End Set
    End Property

    Private _StatsAlignment As enumNoteAlignment = enumNoteAlignment.Left
    <DisplayName("4. Stats Alignment"), Category("Statistics")>
    Public Property StatsAlignment As enumNoteAlignment
        Get
            Return _StatsAlignment
        End Get
        Set(value As enumNoteAlignment)
            _StatsAlignment = value
            UpdateStatsObj()
        End Set
    End Property

    Private _StatsBorder As Boolean = True
    <DisplayName("5. Stats Border"), Category("Statistics")>
    Public Property StatsBorder As Boolean
        Get
            Return _StatsBorder
        End Get
        Set(value As Boolean)
            _StatsBorder = value
            UpdateStatsObj()
        End Set
    End Property

    Private Sub UpdateStatsObj()
        If _Zed Is Nothing Then Return
        ' The old box is always removed before a new one is made, so a series has at most one
        ' statistics box. Hiding the box, or clearing its text, deletes it.
        If _StatsObj IsNot Nothing Then _Zed.GraphPane.GraphObjList.Remove(_StatsObj) : _StatsObj = Nothing
        If Not _StatsVisible OrElse _StatsText = "" Then Return
        _StatsObj = clsGraphOptions.CreateNote(_StatsText.Replace("\n", vbLf), _StatsPosition, _StatsAlignment, _StatsBorder, _StatsFont)
        ' Tagged "Stats" rather than Me, so ClearBWSymbols, which runs on every GetData, does not
        ' delete it.
        _StatsObj.Tag = "Stats"
        _Zed.GraphPane.GraphObjList.Add(_StatsObj)
    End Sub

#End Region

#Region "Box and whisker"

    ''' <summary>
    ''' Mean, standard deviation, 95% confidence half-width of the mean, minimum and maximum of
    ''' Values.
    ''' </summary>
    Protected Friend Shared Sub CalcStats(Values As IEnumerable(Of Double), ByRef Mean As Double, ByRef SD As Double, ByRef CI As Double, ByRef Min As Double, ByRef Max As Double)
        ' Values is copied to an array once because it is read several times. Empty input sets all
        ' five results to 0.
        Dim v As Double() = Values.ToArray
        Dim n As Integer = v.Length
        If n = 0 Then Mean = 0 : SD = 0 : CI = 0 : Min = 0 : Max = 0 : Return
        Mean = v.Average
        Min = v.Min
        Max = v.Max
        If n > 1 Then
            Dim m As Double = Mean
            ' Sample standard deviation, dividing by n − 1. For example, for 2, 4 and 6 the mean
            ' is 4, the squared deviations sum to 8, 8 / 2 = 4, so SD = 2.
            SD = Math.Sqrt(v.Sum(Function(x) (x - m) ^ 2) / (n - 1))
            ' Student t 97.5% quantile with n − 1 degrees of freedom, times the standard error.
            ' For the example above, about 4.303 × 2 / √3 ≈ 4.97.
            CI = MathNet.Numerics.Distributions.StudentT.InvCDF(0, 1, n - 1, 0.975) * SD / Math.Sqrt(n)
        Else
            ' A single value has no spread, so SD and CI are both 0.
            SD = 0 : CI = 0
        End If
    End Sub

    ''' <summary>
    ''' Draws a box-and-whisker symbol at X: box at Mean ± SD, notch lines at Mean ± CI, whiskers to
    ''' Min and Max, and the individual Values (when given) outside the box.
    ''' </summary>
    Protected Friend Sub AddBWSymbol(Curve As LineItem, X As Double, Width As Double, Mean As Double, SD As Double, CI As Double, Min As Double, Max As Double, Values As List(Of Double))
        If _Zed Is Nothing Then Return
        Dim c As Color = Curve.Color
        ' Positions are given in axis scale units, on the right-hand scale when the curve uses Y2.
        Dim coord As CoordType = If(Curve.IsY2Axis, CoordType.AxisXY2Scale, CoordType.AxisXYScale)
        Dim half As Double = Width / 2
        Dim lst As GraphObjList = _Zed.GraphPane.GraphObjList
        ' BoxObj is placed by its top-left corner, so the top is Mean + SD and the height 2·SD.
        ' For example, X = 10, Width = 2, Mean = 4, SD = 2 gives a box spanning x 9 to 11 and y 2
        ' to 6.
        Dim box As New BoxObj(X - half, Mean + SD, Width, 2 * SD, c, Color.Empty)
        box.Fill.IsVisible = False
        box.Location.CoordinateFrame = coord
        box.Tag = Me
        lst.Add(box)
        ' Whiskers run from Min up to the box and from the box up to Max. The caps span half the
        ' width, the mean line the full width, and the CI lines three-quarters of it. In the
        ' example above, the caps run from x 9.5 to 10.5 and the CI lines from 9.25 to 10.75.
        For Each seg As Double() In {New Double() {X, Min, X, Mean - SD}, New Double() {X, Mean + SD, X, Max},
                                     New Double() {X - half / 2, Min, X + half / 2, Min}, New Double() {X - half / 2, Max, X + half / 2, Max},
                                     New Double() {X - half, Mean, X + half, Mean},
                                     New Double() {X - half * 0.75, Mean - CI, X + half * 0.75, Mean - CI}, New Double() {X - half * 0.75, Mean + CI, X + half * 0.75, Mean + CI}}
            Dim ln As New LineObj(c, seg(0), seg(1), seg(2), seg(3))
            ln.Location.CoordinateFrame = coord
            ln.Tag = Me
            lst.Add(ln)
        Next
        If Values IsNot Nothing Then
            For Each v As Double In Values
                ' Only values outside the box are marked, as ellipses centred on X and a quarter
                ' of Width wide.
                If v < Mean - SD OrElse v > Mean + SD Then
                    Dim e As New EllipseObj(X - half / 4, v, half / 2, 0, c, Color.Empty)
                    e.Location.CoordinateFrame = coord
                    e.Tag = Me
                    lst.Add(e)
                End If
            Next
        End If
    End Sub

    Protected Friend Sub ClearBWSymbols()
        If _Zed Is Nothing Then Return
        ' Removes the box, the lines and the ellipses, because all of them are tagged Me.
        _Zed.GraphPane.GraphObjList.RemoveAll(Function(o) o.Tag Is Me)
    End Sub

#End Region

    Protected Friend Sub RefreshActiveTab()
        If _Zed Is Nothing Then Return
        ' AxisChange recomputes the scales from the current data before Invalidate repaints, so
        ' new points are not left outside the old ranges.
        _Zed.AxisChange()
        _Zed.Invalidate()
    End Sub

    Public Overrides Function ToString() As String
        ' Lets lists and the property grid show the series by its legend text.
        Return Label
    End Function

End Class
