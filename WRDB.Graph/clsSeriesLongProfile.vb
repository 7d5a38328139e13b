' Builds a longitudinal profile series: the values of one parameter at one moment or time window,
' plotted along the river against river mile, distance or segment number on a ZedGraph control.
' GetData clears the curve, reads the start and stop dates from GetMinMaxDate, then branches on
' the table type. Calibration tables fill a simulated curve and a measured curve (or box-whisker
' symbols) station by station. BMD and BMD2 result files read one value per segment at the series
' date-time, and other project databases are queried by SQL. A running sum, minimum, maximum and
' river-mile range are kept along the way for the StatsText summary, and the ProfXPlot setter
' keeps the X axis and the active graph tab in step with the chosen X option.
Imports System.Data.Common
Imports System.Threading
Imports WRDB.Data

Friend Class clsSeriesLongProfile
    Inherits clsSeries

    ''' <summary>
    ''' Backing value for ProfXPlot. Its numeric value plus one indexes Choose lists in the setter
    ''' and in the BMD branches, so the values 0, 1 and 2 are taken to mean river mile, distance and
    ''' segment number in that order.
    ''' </summary>
    Private _ProfXPlot As clsGraphTab.enumProfileXPlot

    ''' <summary>
    ''' Passes the Profile graph type to the base series, and starts with filled symbols.
    ''' </summary>
    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, enumGraphType.Profile)
        SymbolFill = True
    End Sub

    <System.ComponentModel.DisplayName("8a. Date-Time"), System.ComponentModel.Category("(Data)"), System.ComponentModel.Description("Date-time value associated with profile series (read-only)"), System.ComponentModel.ReadOnly(True)>
    Public ReadOnly Property DateTime_PR As String
        Get
            ' Shows the base DateTime in the property grid as a read-only entry; the numbered
            ' display names set the order of entries in the grid.
            Return Me.DateTime
        End Get
    End Property

    ''' <summary>
    ''' For calibration tables one label is shared by two curves that differ only by suffix. The
    ''' getter strips the simulated suffix so the user edits the bare stem, e.g. a base label "DO
    ''' Simulated" with suffix "Simulated" reads back as "DO".
    ''' </summary>
    Public Overrides Property Label() As String
        Get
            If Me.Table IsNot Nothing AndAlso Me.Table.TableType = clsTable.enumTableType.Calibration Then
                Return MyBase.Label.Replace(Me.Table.Calibration.LegendSuffixSimulated, "").Trim
            Else
                Return MyBase.Label
            End If
        End Get
        Set(ByVal value As String)
            If Me.Table IsNot Nothing AndAlso Me.Table.TableType = clsTable.enumTableType.Calibration Then
                ' An empty value leaves just the suffix; otherwise the value, a space and the
                ' suffix. The measured curve gets the measured suffix, so both legend entries
                ' share one stem.
                Me.ZedCurve.Label.Text = IIf(value = "", "", value & " ") & Me.Table.Calibration.LegendSuffixSimulated
                Me.ZedCurveMeas.Label.Text = IIf(value = "", "", value & " ") & Me.Table.Calibration.LegendSuffixMeasured
            Else
                MyBase.Label = value
            End If
        End Set
    End Property

    <System.ComponentModel.DisplayName("9. Profile Option"), System.ComponentModel.Category("(Data)"), System.ComponentModel.Description("Controls how values are plotted on the X Axis")>
    Public Property ProfXPlot() As clsGraphTab.enumProfileXPlot
        Get
            Return Me._ProfXPlot
        End Get
        Set(ByVal value As clsGraphTab.enumProfileXPlot)
            Me._ProfXPlot = value
            ' The axis title is rewritten only when the axis has AutoTitle set, so a user-typed
            ' title survives a change of X option.
            If clsAxis.AxisExtra(Me._Zed.GraphPane.XAxis.Tag).AutoTitle Then Me._Zed.GraphPane.XAxis.Title.Text = Choose(Me._ProfXPlot + 1, "River Mile", "Distance", "Segment Number")
            ' Only river-mile mode draws the X axis reversed, so larger river miles sit at the
            ' left.
            Me._Zed.GraphPane.XAxis.Scale.IsReverse = (Me._ProfXPlot = clsGraphTab.enumProfileXPlot.RiverMile)
            ' Setting this does not reload data; GetData must run again for the points to follow
            ' the new X option.
            ActiveGraphTab.ProfileXPlot = Me._ProfXPlot
        End Set
    End Property

    <System.ComponentModel.DisplayName("8b. Time Window"), System.ComponentModel.Category("(Data)"), System.ComponentModel.Description("Time window associated with profile series (read-only)"), System.ComponentModel.ReadOnly(True)>
    Public ReadOnly Property TimeWindow_PR As enumTimeWindow
        Get
            Return Me.TimeWindow
        End Get
    End Property

    ''' <summary>
    ''' Averages the Y values of ZedCurve points that share an X value and appends one point per
    ''' distinct X to crv, in ascending X order. dict1 holds the sums and dict2 the counts, e.g.
    ''' points (1,2), (1,4), (3,5) give (1,3) and (3,5).
    ''' </summary>
    Private Sub ComputeProfile(ByRef crv As ZedGraph.LineItem)
        Dim cu As ZedGraph.LineItem = Me.ZedCurve
        Dim dict1 As New SortedDictionary(Of Double, Double)
        Dim dict2 As New SortedDictionary(Of Double, Integer)
        With cu
            Dim pt As ZedGraph.PointPair
            For i As Integer = 0 To cu.NPts - 1
                pt = .Points(i)
                If Not dict1.ContainsKey(pt.X) Then
                    dict1.Add(pt.X, 0)
                    dict2.Add(pt.X, 0)
                End If
                dict1(pt.X) += pt.Y
                dict2(pt.X) += 1
                pt = Nothing
            Next
            For Each d As Double In dict1.Keys
                crv.AddPoint(d, dict1.Item(d) / dict2.Item(d))
            Next
        End With
    End Sub

    Friend Overrides Sub GetDefaultLabel()
        ' Label reads as "<PCode> for <StationID>", with "All Branches" handed to TestNull as the
        ' fallback for the station.
        Me.Label = String.Format("{0} for {1}", Me._PCode, TestNull(Me._StationID, "All Branches"))
        Me.AutoLabel = True
    End Sub

    Friend Overrides Async Function GetData(ByVal ct As CancellationToken) As Task(Of Boolean)  'Overriding clsSeries.GetData
        ' Calculated or suspended series return False without touching the curve; otherwise the
        ' base GetData runs first and the profile is rebuilt on top of it.
        If Me.IsCalc Then Return False
        If Me.SuspendGetData Then Return False
        Await MyBase.GetData(ct)

        ' An empty PCode means the series is still being loaded from a file; nothing is read, but
        ' the method still clears _NeedsReload and returns True.
        If Me._PCode = "" Then '  Series has not been initialized; calls during a load procedure (graph-properties or graph-series file)
        Else
            MyBase.ZedCurve.Clear()
            ' The accumulators start at opposite extremes so that the first value sets both min
            ' and max; if no point is added they are zeroed before the stats text is built.
            Dim sumall As Single = 0
            Dim min As Single = Single.MaxValue
            Dim max As Single = Single.MinValue
            Dim minrm As Single = Single.MaxValue
            Dim maxrm As Single = Single.MinValue
            Dim ts1 As Date, ts2 As Date
            GetMinMaxDate(ts1, ts2) '  Read start/stop dates from properties (including time-window or proxy period)

            ' One station with a non-NaN river mile is enough to allow river-mile plotting;
            ' calibration tables skip this check.
            If Me.Table.TableType <> clsTable.enumTableType.Calibration Then
                Dim HasRM As Boolean = False
                For Each sta As KeyValuePair(Of String, clsTable.structStationSupport) In Me.Table.StationSupport
                    If Not Double.IsNaN(sta.Value.RiverMile) Then
                        HasRM = True
                        Exit For
                    End If
                Next
                If Me._ProfXPlot = clsGraphTab.enumProfileXPlot.RiverMile AndAlso Not HasRM Then
                    ' The message names the first field name of the BMD or BMD2 layout. Assigning
                    ' through ProfXPlot also updates the axis title, reversal and graph tab.
                    ' Returning False leaves the already-cleared curve empty until GetData is
                    ' called again.
                    WarningMsg(String.Format("The longitudinal profile cannot be plotted against river mile because the data file does not contain the required variable name: {0}; resetting to plot versus segment number.", IIf(Me.Table.TableType = clsTable.enumTableType.BMD, Me.Table.BMDFieldName(1), Me.Table.BMD2FieldName(1))))
                    Me.ProfXPlot = clsGraphTab.enumProfileXPlot.SegmentNum
                    Me._Zed.AxisChange()
                    Me._Zed.Refresh()
                    Return False
                End If
            End If

            '*** Calibration profiles
            If Me.Table.TableType = clsTable.enumTableType.Calibration Then
                ' Calibration profiles are loaded only in river-mile mode; in the other modes the
                ' curves stay empty and the stats show zeros.
                If Me._ProfXPlot = clsGraphTab.enumProfileXPlot.RiverMile Then 'Other options not yet available for calib-profiles
                    Dim cal As clsCalibration = Me.Table.Calibration
                    MyBase.ZedCurveMeas.Clear()
                    ' Stations come from the branch named by _StationID. Each station's Length, as
                    ' a Single, is the X for all of its points.
                    For Each stat As clsStation In cal.dictBranches(Me._StationID).dictStations.Values
                        ct.ThrowIfCancellationRequested()
                        Dim temp As String = stat.Name
                        Dim rm As Single = CSng(stat.Length)
                        '  *** Measured
                        Dim dt As DataTable = Await cal.GetData(stat.Name, Me._PCode, clsCalibration.enumDataType.Measured, ct)
                        '  *** Simulated
                        Dim dt_S As DataTable = Await cal.GetData(stat.Name, Me._PCode, clsCalibration.enumDataType.Simulated, ct)

                        ' Every simulated value whose date falls within ts1 to ts2, both ends
                        ' included, becomes a point at the station's X on ZedCurve.
                        If dt_S IsNot Nothing Then
                            For Each r As DataRow In dt_S.Rows
                                ct.ThrowIfCancellationRequested()
                                Dim dat As Date = CDate(r.Item("Date_Time"))
                                If dat >= ts1 And dat <= ts2 Then
                                    Dim res As Double = CDbl(r.Item("Result"))
                                    MyBase.ZedCurve.AddPoint(rm, res)
                                    sumall = CSng(sumall + res)
                                    min = CSng(Math.Min(min, res))
                                    max = CSng(Math.Max(max, res))
                                    minrm = Math.Min(minrm, rm)
                                    maxrm = Math.Max(maxrm, rm)
                                End If
                            Next
                        End If

                        ' Created anew for each station and keyed only by that station's X, so it
                        ' holds at most one list: all measured values of the station within the
                        ' window.
                        Dim bw As New SortedDictionary(Of Double, List(Of Double))
                        If dt IsNot Nothing Then
                            For Each r As DataRow In dt.Rows
                                ct.ThrowIfCancellationRequested()
                                Dim dat As Date = CDate(r.Item("Date_Time"))
                                If dat >= ts1 And dat <= ts2 Then
                                    Dim res As Double = CDbl(r.Item("Result"))
                                    If Me.IsBoxWhisker Then
                                        If bw.ContainsKey(rm) Then
                                            bw(rm).Add(res)
                                        Else
                                            bw.Add(rm, New List(Of Double) From {res})
                                        End If
                                    Else
                                        MyBase.ZedCurveMeas.AddPoint(rm, res)
                                    End If
                                    sumall = CSng(sumall + res)
                                    min = CSng(Math.Min(min, res))
                                    max = CSng(Math.Max(max, res))
                                    minrm = Math.Min(minrm, rm)
                                    maxrm = Math.Max(maxrm, rm)
                                End If
                            Next
                            If Me.IsBoxWhisker Then 'plot boxplot for this time step
                                For Each list As KeyValuePair(Of Double, List(Of Double)) In bw
                                    ct.ThrowIfCancellationRequested()
                                    If list.Value.Count > 0 Then
                                        rm = list.Key
                                        Dim mean As Double, SDev As Double, ConfI As Double, min1 As Double, max1 As Double
                                        CalcStats(list.Value, mean, SDev, ConfI, min1, max1)
                                        ' Box width is SymbolSize percent of the current X axis
                                        ' span, e.g. an axis from 0 to 50 with SymbolSize 4 gives
                                        ' a width of 2. It uses the scale as it stands before this
                                        ' load rescales the axis.
                                        Dim width As Double = (MyBase._Zed.GraphPane.XAxis.Scale.Max - MyBase._Zed.GraphPane.XAxis.Scale.Min) * SymbolSize / 100
                                        If Me._LineType <> enumLineType.None Then MyBase.ZedCurveMeas.AddPoint(rm, mean) 'need this here to prevent the connection of different series when line is on but symbol is off and end points are missing; but the point will be dropped out of the saved PRF file
                                        Dim crv As ZedGraph.LineItem = MyBase.ZedCurveMeas
                                        If Me.LineType = enumLineType.None Then crv.Line.Style = Drawing2D.DashStyle.Solid 'need this to plot a line if it is not plotted
                                        crv.Line.IsVisible = True
                                        ' The raw values are handed on only when the symbol type
                                        ' is not plain Box_Whisker; the plain box receives
                                        ' Nothing.
                                        AddBWSymbol(MyBase.ZedCurveMeas, rm, width, mean, SDev, ConfI, min1, max1, IIf(Me._SymbolType = enumSymbolType.Box_Whisker, Nothing, list.Value))
                                        If Me._LineType <> enumLineType.None Then MyBase.ZedCurveMeas.AddPoint(rm, mean) 'need this here to prevent the connection of different series when line is on but symbol is off and end points are missing; but the point will be dropped out of the saved PRF file
                                        crv = Nothing
                                    End If
                                Next
                            End If
                        End If
                    Next 'station
                End If
                With Me.ZedCurve
                    ' Count and mean divide by Math.Max(NPts, 1), so an empty curve shows 0 % and
                    ' a zero mean instead of dividing by zero; e.g. 3 exceedances over 12 points
                    ' shows 25.0 %.
                    If .NPts = 0 Then minrm = 0 : maxrm = 0 : min = 0 : max = 0
                    Me.StatsText = String.Format("Branch: {0}\nPCode: {1}\nDate: {2}\nCount: {3}\nNon-Calc: {4}\nNon-Det: {5}\nExceed: {6} ({7:N1}%)\nMin RMile: {8:N2}\nMax RMile: {9:N2}\nMin Value: {10:N3}\nMax Value: {11:N3}\nMean Value: {12:N3}", Me._StationID, Me._PCode, Me._DateTime.ToString(WRDB.Data.modCommon.MyDateTimeFormat), .NPts, Me.Table.NumNonCalc, Me.Table.NumNonDetect, Me.Table.NumExceed, Me.Table.NumExceed * 100.0 / Math.Max(.NPts, 1), minrm, maxrm, min, max, sumall / Math.Max(.NPts, 1))
                End With
            ElseIf Me.Table.TableType = clsTable.enumTableType.BMD Then
                ' The file is reopened only when the table does not keep it open; the Finally
                ' block closes it again even if reading throws.
                If Not Me.Table.KeepFileOpen Then Me.Table.dsBMD.Reopen("GetData", "C:\Projects\WRDB 8.0\WRDB.Graph\Classes and Modules\clsSeries.vb", 1935)
                Try
                Dim dira() As Date = Me.Table.dsBMD.Times
                ' The series date-time must lie between the first and last stored times with one
                ' second of slack on each side, e.g. a 23:00:00.5 request passes when the last
                ' time is 23:00; otherwise the curve stays empty.
                If Me._DateTime >= dira(0).AddSeconds(-1) AndAlso Me._DateTime <= dira(dira.Length - 1).AddSeconds(1) Then
                    ' One value per segment, indexed the same way as SegmentName.
                    Dim ddLevel() As Single = Me.Table.dsBMD.Conc(Me._PCode, Me._DateTime)
                    ' Keyed by X so that points reach the curve in ascending X order, whatever the
                    ' segment order in the file.
                    Dim dict1 As New SortedList(Of Single, Single)
                    For i As Integer = 0 To Me.Table.dsBMD.NumSegments - 1
                        Dim seg As String = Me.Table.dsBMD.SegmentName(i)
                        If Me.Table.StationSupport.ContainsKey(seg) Then
                            ' With "All Branches" every known segment is taken, even one whose
                            ' river mile is NaN; for a single branch the segment must belong to it
                            ' and have a river mile.
                            If Me._StationID = "All Branches" OrElse (Me._StationID = Me.Table.StationSupport.Item(seg).BranchID AndAlso Not Double.IsNaN(Me.Table.StationSupport.Item(seg).RiverMile)) Then
                                If Not Single.IsNaN(ddLevel(i)) Then
                                    ' Distance and river mile both key on RiverMile, while segment
                                    ' mode uses the 1-based segment index. A later segment at
                                    ' the same X value replaces the earlier one.
                                    dict1(CSng(Choose(Me._ProfXPlot + 1, Me.Table.StationSupport(seg).RiverMile, Me.Table.StationSupport(seg).RiverMile, i + 1))) = ddLevel(i)
                                    sumall += ddLevel(i)
                                    min = Math.Min(min, ddLevel(i))
                                    max = Math.Max(max, ddLevel(i))
                                    ' The range tracks river mile even in segment mode, so the
                                    ' stats report river miles rather than the plotted segment
                                    ' numbers.
                                    minrm = Math.Min(minrm, CSng(Me.Table.StationSupport.Item(seg).RiverMile))
                                    maxrm = Math.Max(maxrm, CSng(Me.Table.StationSupport.Item(seg).RiverMile))
                                End If
                            End If
                        End If
                    Next
                    For Each kv As KeyValuePair(Of Single, Single) In dict1
                        ct.ThrowIfCancellationRequested()
                        ' SortedList enumeration yields keys in ascending order, so the line is
                        ' drawn left to right along X.
                        MyBase.ZedCurve.AddPoint(kv.Key, kv.Value)
                    Next
                End If
                Finally
                    If Not Me.Table.dsBMD.KeepFileOpen Then Me.Table.dsBMD.Close()
                End Try
            ElseIf Me.Table.TableType = clsTable.enumTableType.BMD2 Then
                If Not Me.Table.KeepFileOpen Then Me.Table.dsBMD2.Reopen()
                Try
                Dim dira() As Date = Me.Table.dsBMD2.Moments.ToArray
                ' Same one-second tolerance as the BMD branch, here against the file's list of
                ' moments.
                If Me._DateTime >= dira(0).AddSeconds(-1) AndAlso Me._DateTime <= dira(dira.Length - 1).AddSeconds(1) Then
                    Dim dict1 As New SortedList(Of Single, Single)
                    ' MomentIndex picks the stored moment for the series date-time; the returned
                    ' matrix is indexed by variable, then segment, and vi picks the row for the
                    ' PCode.
                    Dim dd(,) As Single = Me.Table.dsBMD2.DataAtTime(Me.Table.dsBMD2.MomentIndex(Me._DateTime))
                    Dim vi As Integer = Me.Table.dsBMD2.VariableIndex(Me._PCode)
                    For i As Integer = 0 To Me.Table.dsBMD2.NumSegments - 1
                        ct.ThrowIfCancellationRequested()
                        Dim seg As String = Me.Table.dsBMD2.SegmentName(i)
                        If Me.Table.StationSupport.ContainsKey(seg) Then
                            If Me._StationID = "All Branches" OrElse (Me._StationID = Me.Table.StationSupport.Item(seg).BranchID AndAlso Not Double.IsNaN(Me.Table.StationSupport.Item(seg).RiverMile)) Then
                                If Not Single.IsNaN(dd(vi, i)) Then
                                    dict1(CSng(Choose(Me._ProfXPlot + 1, Me.Table.StationSupport(seg).RiverMile, Me.Table.StationSupport(seg).RiverMile, i + 1))) = dd(vi, i)
                                    sumall += dd(vi, i)
                                    min = Math.Min(min, dd(vi, i))
                                    max = Math.Max(max, dd(vi, i))
                                    minrm = Math.Min(minrm, CSng(Me.Table.StationSupport.Item(seg).RiverMile))
                                    maxrm = Math.Max(maxrm, CSng(Me.Table.StationSupport.Item(seg).RiverMile))
                                End If
                            End If
                        End If
                    Next
                    ' The plotted keys also feed the river-mile range here, so in segment mode the
                    ' reported range covers segment indices as well as river miles.
                    For Each kv As KeyValuePair(Of Single, Single) In dict1
                        ct.ThrowIfCancellationRequested()
                        MyBase.ZedCurve.AddPoint(kv.Key, kv.Value)
                        sumall += kv.Value
                        min = Math.Min(min, kv.Value)
                        max = Math.Max(max, kv.Value)
                        minrm = Math.Min(minrm, kv.Key)
                        maxrm = Math.Max(maxrm, kv.Key)
                    Next
                End If
                Finally
                    If Not Me.Table.KeepFileOpen Then Me.Table.dsBMD2.Close()
                End Try
            ElseIf Me.Table.TableType = clsTable.enumTableType.WRDBData Then
                '*** WDBX, XML, WRDB Accessdatabase, projectDatabase
            Else
                ' Project databases are plotted only in river-mile mode. The query fetches every
                ' station's results for the PCode between ts1 and ts2. Single quotes in the PCode
                ' are doubled for the SQL literal, and the table name and dates are formatted by
                ' the database helper.
                If Me._ProfXPlot = clsGraphTab.enumProfileXPlot.RiverMile Then 'Other options not yet available for mw1
                    Dim bw As New SortedDictionary(Of Double, List(Of Double))
                    Dim recs As List(Of Object()) 'Station_ID, RCode, Result
                    recs = Await CType(Me.Table.WRDBProject.DB.GetRecordListAsync(String.Format("Select Station_ID,RCode,Result from {0} where PCode='{1}' and Date_Time Between {2} AND {3}", Me.Table.WRDBProject.DB.AddBrackets(Me.Table.TableName), Me._PCode.Replace("'", "''"), Me.Table.WRDBProject.DB.SQLDateTime(ts1), Me.Table.WRDBProject.DB.SQLDateTime(ts2))), Task(Of List(Of Object())))
                    For Each arr() As Object In recs
                        ct.ThrowIfCancellationRequested()
                        Dim staID As String = CStr(arr(0))
                        ' AndAlso makes the StationSupport lookups run only for known stations. A
                        ' record is kept when its station has a river mile and, unless all
                        ' branches are shown, belongs to the chosen branch.
                        If Me.Table.StationSupport.ContainsKey(staID) AndAlso (Not Double.IsNaN(Me.Table.StationSupport.Item(staID).RiverMile) And (Me._StationID = "All Branches" Or Me._StationID = Me.Table.StationSupport.Item(staID).BranchID)) Then
                            Dim rm As Double = Me.Table.StationSupport.Item(staID).RiverMile
                            Dim res As Double
                            ' Only records for which GetResult returns True are used; res receives
                            ' the numeric value built from the RCode and raw result.
                            If Me.Table.GetResult("", Me._PCode, Me._DateTime, arr(1), arr(2), res) Then
                                If Me.IsBoxWhisker Then
                                    ' Keyed by river mile, so records from different stations at
                                    ' the same river mile are pooled into one box.
                                    If Not bw.ContainsKey(rm) Then bw.Add(rm, New List(Of Double))
                                    bw.Item(rm).Add(res)
                                Else
                                    MyBase.ZedCurve.AddPoint(rm, res)
                                End If
                                sumall = CSng(sumall + res)
                                min = CSng(Math.Min(min, res))
                                max = CSng(Math.Max(max, res))
                                minrm = CSng(Math.Min(minrm, rm))
                                maxrm = CSng(Math.Max(maxrm, rm))
                            End If
                        End If
                    Next
                    If Me.IsBoxWhisker Then 'plot boxplot for this time step
                        For Each list As KeyValuePair(Of Double, List(Of Double)) In bw
                            ct.ThrowIfCancellationRequested()
                            If list.Value.Count > 0 Then
                                Dim rm As Double = list.Key
                                Dim mean As Double, SDev As Double, ConfI As Double, min1 As Double, max1 As Double
                                CalcStats(list.Value, mean, SDev, ConfI, min1, max1)
                                Dim width As Double = (MyBase._Zed.GraphPane.XAxis.Scale.Max - MyBase._Zed.GraphPane.XAxis.Scale.Min) * SymbolSize / 100
                                If Me._LineType <> enumLineType.None Then MyBase.ZedCurve.AddPoint(rm, mean) 'need this here to prevent the connection of different series when line is on but symbol is off and end points are missing; but the point will be dropped out of the saved PRF file
                                Dim crv As ZedGraph.LineItem = MyBase.ZedCurve
                                If Me.LineType = enumLineType.None Then crv.Line.Style = Drawing2D.DashStyle.Solid 'need this to plot a line if it is not plotted
                                crv.Line.IsVisible = True
                                AddBWSymbol(MyBase.ZedCurve, rm, width, mean, SDev, ConfI, min1, max1, IIf(Me._SymbolType = enumSymbolType.Box_Whisker, Nothing, list.Value))
                                If Me._LineType <> enumLineType.None Then MyBase.ZedCurve.AddPoint(rm, mean) 'need this here to prevent the connection of different series when line is on but symbol is off and end points are missing; but the point will be dropped out of the saved PRF file
                                crv = Nothing
                            End If
                        Next
                    Else
                        ' Without boxes, _LineType is passed back through the LineType property so
                        ' the curve's line follows the stored setting, which the box-whisker path
                        ' overrides with a solid, visible line.
                        Me.LineType = Me._LineType
                    End If
                End If
                With Me.ZedCurve
                    If .NPts = 0 Then minrm = 0 : maxrm = 0 : min = 0 : max = 0
                    ' Only the calibration and database branches refresh StatsText; the BMD and
                    ' BMD2 branches leave the previous text in place.
                    Me.StatsText = String.Format("Branch: {0}\nPCode: {1}\nDate: {2}\nCount: {3}\nNon-Calc: {4}\nNon-Det: {5}\nExceed: {6} ({7:N1}%)\nMin RMile: {8:N2}\nMax RMile: {9:N2}\nMin Value: {10:N3}\nMax Value: {11:N3}\nMean Value: {12:N3}", Me._StationID, Me._PCode, Me._DateTime.ToString(WRDB.Data.modCommon.MyDateTimeFormat), .NPts, Me.Table.NumNonCalc, Me.Table.NumNonDetect, Me.Table.NumExceed, Me.Table.NumExceed * 100.0 / Math.Max(.NPts, 1), minrm, maxrm, min, max, sumall / Math.Max(.NPts, 1))
                End With
            End If
        End If
        ' Reached by every path that does not return early, including the uninitialized one, so
        ' the series is not reloaded again until something marks it stale.
        Me._NeedsReload = False
        Return True
    End Function


End Class
