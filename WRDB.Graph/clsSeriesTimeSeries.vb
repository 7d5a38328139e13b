' Plots one station/parameter series as a time-series curve, read either from a calibration pair
' (simulated into ZedCurve, measured into ZedCurveMeas) or from a results table. GetData loads the
' rows and regroups them into date buckets by AggregationPeriod and AggAssign. It then draws each
' bucket as raw points, bar outlines, averages or box-whisker symbols, and builds StatsText.
' CheckMissing breaks lines where gaps exceed MissingDataInterval. For calibration tables, the
' Label, SymbolType and Table overrides keep the measured curve and the legend suffixes in step
' with the simulated curve.
Imports System.ComponentModel
Imports WRDB.Data
Imports ZedGraph
Imports System.Drawing

Friend Class clsSeriesTimeSeries
  Inherits clsSeries

  ''' <summary>
  ''' Gap threshold in hours used by CheckMissing; 0 turns gap breaking off.
  ''' </summary>
  Friend _MissingDataInterval As Double = 0

  Friend Sub New(ByRef Zed As ZedGraphControl)
    MyBase.New(Zed, enumGraphType.TimeSeries)
  End Sub

  ''' <summary>
  ''' Exposes the inherited AggregationPeriod in the property grid under its own display name and
  ''' ordering.
  ''' </summary>
  <DisplayName("8. Aggregation Period"), Category("(Data)"), Description("Time period over which data are aggregated for display of statistical data"), [ReadOnly](False)>
  Public Property AggregationPeriod_TS As enumAggregationPeriod
    Get
      Return AggregationPeriod
    End Get
    Set(value As enumAggregationPeriod)
      AggregationPeriod = value
    End Set
  End Property

  Public Overrides Property Label As String
    Get
      Dim strLabel As String

      ' For calibration tables the stored curve label carries legend suffixes, so the getter
      ' strips the calibration's simulated suffix. It also strips the simulated suffix of the
      ' first series format whose station and parameter filters match, returning the bare name the
      ' user typed.
      If Not Table Is Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
        strLabel = MyBase.Label.Replace(Table.Calibration.LegendSuffixSimulated, "").Trim
        For Each SF As clsSeriesFormat In Table.Calibration.SeriesFormats
          If (String.IsNullOrEmpty(SF.StationFilter) OrElse StationID Like SF.StationFilter) AndAlso
             (String.IsNullOrEmpty(SF.ParameterFilter) OrElse PCode Like SF.ParameterFilter) AndAlso
             SF.LegendSuffixSimulated.Trim <> "" Then
            Return strLabel.Replace(SF.LegendSuffixSimulated, "").Trim
          End If
        Next

        strLabel = strLabel.Trim
      Else
        strLabel = MyBase.Label
      End If

      Return strLabel
    End Get
    Set(value As String)
      If Not Table Is Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
        ' Both curves get the same base name; an empty value leaves only the suffix, with no
        ' leading space.
        ZedCurve.Label.Text = IIf(value = "", "", value & " ") & Table.Calibration.LegendSuffixSimulated
        ZedCurveMeas.Label.Text = IIf(value = "", "", value & " ") & Table.Calibration.LegendSuffixMeasured

        ' Only the first format whose filters match is applied (Exit For). Its suffixes are
        ' appended only when the label does not already end with them, so repeated sets do not
        ' stack suffixes.
        For Each SF As clsSeriesFormat In Table.Calibration.SeriesFormats
          If (String.IsNullOrEmpty(SF.StationFilter) OrElse StationID Like SF.StationFilter) AndAlso
             (String.IsNullOrEmpty(SF.ParameterFilter) OrElse PCode Like SF.ParameterFilter) Then

            Dim bSim As Boolean = SF.LegendSuffixSimulated.Trim <> ""
            Dim bSimLegend As Boolean = ZedCurve.Label.Text.EndsWith(SF.LegendSuffixSimulated.Trim)
            If bSim AndAlso Not bSimLegend Then ZedCurve.Label.Text &= " " & SF.LegendSuffixSimulated.Trim
            Dim bMeas As Boolean = SF.LegendSuffixMeasured.Trim <> ""
            Dim bMeasLegend As Boolean = ZedCurveMeas.Label.Text.EndsWith(SF.LegendSuffixMeasured.Trim)
            If bMeas AndAlso Not bMeasLegend Then
              ZedCurveMeas.Label.Text &= " " & SF.LegendSuffixMeasured.Trim
            End If
            Exit For
          End If
        Next
      Else
        MyBase.Label = value
      End If
    End Set
  End Property

  <DisplayName("5. Break Interval"), Category("Format: Lines"), Description("Set to 0 to always connect points with lines. Otherwise, is maximum number of hours for points to be connected. When this interval is exceeded, there is a break in the line indicating missing data.")>
  Public Property MissingDataInterval As Double
    Get
      Return _MissingDataInterval
    End Get
    Set(value As Double)
      _MissingDataInterval = value
      ' Redraws so a new threshold takes effect on the plotted gaps.
      RefreshActiveTab()
    End Set
  End Property

  Public Overrides Property SymbolType As enumSymbolType
    Get
      Return MyBase.SymbolType
    End Get
    Set(value As enumSymbolType)
      MyBase.SymbolType = value
      ' Calibration graphs keep the simulated curve free of symbols whatever symbol type is
      ' chosen.
      If Not Table Is Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
        ZedCurve.Symbol.IsVisible = False
      End If
    End Set
  End Property

  Public Overrides Property Table As clsTable
    Get
      Return MyBase.Table
    End Get
    Set(value As clsTable)
      MyBase.Table = value

      ' For calibration tables the measured curve is added to the pane beside the simulated one.
      ' SeriesOrder picks whether it goes in at index 0 or index 1 of CurveList.
      If Not value Is Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
        Dim iPos As Integer = 0
        If Table.Calibration.SeriesOrder = clsCalibration.enumSeriesOrder.Measured Then
          iPos = 0
        Else
          iPos = 1
        End If
        _Zed.GraphPane.CurveList.Insert(iPos, ZedCurveMeas)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Appends a point at Double.MaxValue, which ZedGraph treats as missing and so breaks the line,
  ''' when the new date lies too far past the curve's last X. Example: interval 6, last X 45000.0,
  ''' dt 45000.5 gives 0.5 × 24 = 12 hours &gt; 6, so a break is added. Nothing happens for an empty
  ''' curve, a zero interval, or no line.
  ''' </summary>
  Private Sub CheckMissing(ByVal ZedCurve As CurveItem, ByVal dt As Date)
    If ZedCurve.NPts > 0 AndAlso MissingDataInterval > 0 AndAlso LineType <> enumLineType.None AndAlso (dt.ToOADate - ZedCurve.Points(ZedCurve.NPts - 1).X) * 24 > MissingDataInterval Then
      ZedCurve.AddPoint(Double.MaxValue, Double.MaxValue)
    End If
  End Sub

  ''' <summary>
  ''' Assigns through the Label property, so calibration series also get their legend suffixes.
  ''' </summary>
  Friend Overrides Sub GetDefaultLabel()
    If Table.TableType = clsTable.enumTableType.Calibration AndAlso Not Table.Calibration.AutoSeriesPrefix Then
      Label = Table.Calibration.SeriesPrefix
    Else
      Label = String.Format("{0} at {1}", _PCode, _StationID)
    End If
    AutoLabel = True
  End Sub

  Friend Overrides Async Function GetData(ct As Threading.CancellationToken) As Task(Of Boolean)
    ' Returns False without touching the curves for calculated series, missing or invalid tables,
    ' or while loading is suspended.
    If IsCalc OrElse Table Is Nothing OrElse Not Table.TableIsValid Then
      Return False
    ElseIf SuspendGetData Then
      Return False
    Else
      Await MyBase.GetData(ct)

      ' With no station or parameter selected, nothing is loaded but the call still succeeds and
      ' clears the reload flag.
      If _StationID <> "" And _PCode <> "" Then
        ' A Julian-date X axis folds every year onto one year so seasons overlay.
        Dim eScaleType As clsAxis.enumScaleType = clsAxis.AxisExtra(_Zed.GraphPane.XAxis.Tag).ScaleType
        If Table.TableType = clsTable.enumTableType.Calibration Then
          Dim cal As clsCalibration = Table.Calibration
          Dim dtData As DataTable = Await cal.GetData(_StationID, _PCode, clsCalibration.enumDataType.Measured, ct)
          Dim dtDataSim As DataTable = Await cal.GetData(_StationID, _PCode, clsCalibration.enumDataType.Simulated, ct)
          Dim stats As (statsArray As clsCalibration.structStats(), NumExceed As Integer, ErrorStats As clsCalibration.structErrorStats, errordata As List(Of Tuple(Of Date, Double, Double)))
          ZedCurve.Clear()

          If dtDataSim IsNot Nothing Then
            For Each dr As DataRow In dtDataSim.Rows
              ct.ThrowIfCancellationRequested()
              Dim dt As Date = CDate(dr(0))
              ' Year 2000 is a leap year, so Feb 29 dates survive the folding.
              If eScaleType = clsAxis.enumScaleType.Date_Julian Then dt = New Date(2000, dt.Month, dt.Day, dt.Hour, dt.Minute, dt.Second)
              ZedCurve.AddPoint(dt.ToOADate(), CDbl(dr(1)))
            Next
          End If
          ZedCurveMeas.Clear()
          If dtData IsNot Nothing Then
            For Each dr As DataRow In dtData.Rows
              ct.ThrowIfCancellationRequested()
              Dim dt As Date = CDate(dr(0))
              If eScaleType = clsAxis.enumScaleType.Date_Julian Then dt = New Date(2000, dt.Month, dt.Day, dt.Hour, dt.Minute, dt.Second)
              ZedCurveMeas.AddPoint(dt.ToOADate(), CDbl(dr(1)))
            Next
          End If

          ' statsArray(1) holds the simulated statistics and statsArray(0) the measured ones,
          ' matching the suffixes used in the text.
          stats = cal.CalcStats(dtData, dtDataSim)
          If Not stats.statsArray Is Nothing Then
            StatsText = String.Format("Station: {0}\nPCode: {1}\nMin Date: {2}\nMax Date: {3}\n", _StationID, _PCode, Table.Calibration.MinDate.ToString(MyDateTimeFormat), Table.Calibration.MaxDate.ToString(MyDateTimeFormat)) &
                      String.Format("----{0} Data----\nCount: {1}\nMean Value: {2:N3}\n", Table.Calibration.LegendSuffixSimulated, stats.statsArray(1).Count, stats.statsArray(1).Mean) &
                      String.Format("{0} %tile: {1:N3}\n{2} %tile: {3:N3}\n", cal.PercentileStringLo, cal.PercentileLo(stats.statsArray(1).Percentiles), cal.PercentileStringHi, cal.PercentileHi(stats.statsArray(1).Percentiles)) &
                      String.Format("----{0} Data----\nCount: {1}\nMean Value: {2:N3}\n", Table.Calibration.LegendSuffixMeasured, stats.statsArray(0).Count, stats.statsArray(0).Mean) &
                      String.Format("{0} %tile: {1:N3}\n{2} %tile: {3:N3}", cal.PercentileStringLo, cal.PercentileLo(stats.statsArray(0).Percentiles), cal.PercentileStringHi, cal.PercentileHi(stats.statsArray(0).Percentiles))

          End If
        Else
#Region "TimeSeries"
          Dim zcurve As LineItem = ZedCurve
          Dim dt As Date
          Dim dt1 As Date

          ' For WRDB6 tables the project and table must still exist; otherwise the user is warned
          ' and no data is drawn.
          If Table.TableType = clsTable.enumTableType.WRDB6 Then
            If Table.WRDBProject Is Nothing OrElse Not Table.WRDBProject.DB.TableViewExists(Table.TableName) Then
              WarningMsg("Unable to retrieve data from WRDB because either the Project or table are no longer available.", "", Nothing, False, "WRDB Warning")
              Return False
            End If
          End If

          zcurve.Clear()
          Dim dtData As DataTable

          Dim fMin, fMax, fMean As Single, fCount As Integer
          fMin = Single.MaxValue : fMax = Single.MinValue : fMean = 0
          ' A SortedDictionary keyed by bucket date returns buckets in time order, and rows
          ' falling in the same bucket share one value list.
          Dim sd As New SortedDictionary(Of Date, List(Of Double))
          Dim key As Date
          If MoreCriteria IsNot Nothing AndAlso MoreCriteria.ToString <> "None" Then
            Dim mc As clsMoreCriteria = MoreCriteria
            dtData = Await Table.GetResultsAsync(_StationID, _PCode, mc.MinDate, mc.MaxDate, mc.MinDepth, mc.MaxDepth, mc.MinWidth, mc.MaxWidth, mc.lstCCodes, mc.lstLCodes, mc.lstSCodes, mc.lstQCodes, ct)
          Else
            ' Without extra criteria the query passes the widest depth and width ranges and no
            ' code lists.
            dtData = Await Table.GetResultsAsync(_StationID, _PCode, #1/1/1000#, #1/1/1000#, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue, Nothing, Nothing, Nothing, Nothing, ct)
          End If
          If dtData Is Nothing OrElse dtData.Rows.Count = 0 Then Return False
          For Each dr As DataRow In dtData.Rows
            ct.ThrowIfCancellationRequested()

            Dim dtFull As Date = CDate(dr(0))

            ' Choose uses AggAssign to place each bucket key at the start, middle or end of its
            ' period. For example, 14:47 on a day with Hour aggregation gives 14:00, 14:30 or
            ' 15:00.
            Select Case AggregationPeriod
              Case enumAggregationPeriod.None
                key = dtFull
              Case enumAggregationPeriod.Minute
                dt = New Date(dtFull.Year, dtFull.Month, dtFull.Day, dtFull.Hour, dtFull.Minute, 0)
                key = dt.AddSeconds(Choose(AggAssign + 1, 0, 30, 60))
              Case enumAggregationPeriod.Hour
                dt = New Date(dtFull.Year, dtFull.Month, dtFull.Day, dtFull.Hour, 0, 0)
                key = dt.AddMinutes(Choose(AggAssign + 1, 0, 30, 60))
              Case enumAggregationPeriod.Day
                dt = New Date(dtFull.Year, dtFull.Month, dtFull.Day, 0, 0, 0)
                key = dt.AddHours(Choose(AggAssign + 1, 0, 12, 24))
              Case enumAggregationPeriod.Week
                dt = dtFull.Date
                ' Steps back to the Sunday of the week; the middle key lands 3.5 days later, at
                ' Wednesday noon.
                dt = dt.AddDays(-dtFull.Date.DayOfWeek)
                key = dt.AddDays(Choose(AggAssign + 1, 0, 7 / 2, 7))
              Case enumAggregationPeriod.Month
                dt = New Date(dtFull.Year, dtFull.Month, 1, 0, 0, 0)
                ' Month keys are the 1st, the 15th (1st plus 14 days), or the 1st of the following
                ' month.
                dt = dt.AddMonths(Choose(AggAssign + 1, 0, 0, 1))
                key = dt.AddDays(Choose(AggAssign + 1, 0, 14, 0))
              Case enumAggregationPeriod.Year
                dt = New Date(dtFull.Year, 1, 1)
                ' Year keys are Jan 1, Jul 1, or Dec 31 (next Jan 1 minus one day).
                dt = dt.AddYears(Choose(AggAssign + 1, 0, 0, 1))
                key = dt
                If AggAssign = enumAggAssign.Middle Then key = New Date(key.Year, 7, 1)
                If AggAssign = enumAggAssign.End Then key = key.AddDays(-1)
            End Select
            If Not sd.ContainsKey(key) Then
              sd.Add(key, New List(Of Double))
            End If
            sd(key).Add(CDbl(dr(1)))

          Next

          Dim year As Integer = 2000
          Dim dtKeys As Date() = sd.Keys.ToArray
          For i = 0 To sd.Keys.Count - 1
            ct.ThrowIfCancellationRequested()
            key = dtKeys(i)
            Dim avg As Double, min As Double, max As Double, count As Integer = 0, p25 As Double, p75 As Double
            ' Count, min, average, max and the 25th/75th percentiles are computed for each bucket;
            ' most branches plot only the average.
            modProbability.CalcStats(sd(key).ToArray, min, avg, max, count, p25, p75)
            ' Unaggregated line plots draw every raw value. Continue For skips the bucket-average
            ' accumulation below, so the summary stats count individual values instead.
            If Not IsBoxWhisker AndAlso AggregationPeriod = enumAggregationPeriod.None AndAlso LineType <> enumLineType.Bars Then
              For Each sngValue As Double In sd(key)
                ct.ThrowIfCancellationRequested()
                If eScaleType = clsAxis.enumScaleType.Date_Julian Then
                  Try
                    ' The year is re-based per value. The Try keeps the original key when the new
                    ' date cannot be built.
                    key = New Date(year, key.Month, key.Day, key.Hour, key.Minute, key.Second)
                  Catch ex As Exception

                  End Try
                End If
                CheckMissing(ZedCurve, key)
                zcurve.AddPoint(key.ToOADate, sngValue)
                fMean += sngValue
                fCount += 1
                fMin = Math.Min(fMin, sngValue)
                fMax = Math.Max(fMax, sngValue)
              Next
              Continue For
            ElseIf LineType = enumLineType.Bars And eScaleType <> clsAxis.enumScaleType.Date_Julian Then
              Dim dt0 As Date
              ' Each bar spans from the previous date to this key. The first bar has no previous
              ' date, so it mirrors the gap to the second key backwards.
              If key = sd.Keys.First Then
                Dim tsOffset As TimeSpan = TimeSpan.Zero
                If dtKeys.Length > 1 Then
                  tsOffset = dtKeys(1).Subtract(key)
                End If
                dt0 = key.Add(-tsOffset)
              Else
                dt0 = dtKeys(i - 1)
              End If
              ' Four points trace a bar outline: up from zero at dt0, across at the bucket
              ' average, and back down to zero at the key.
              zcurve.AddPoint(dt0.ToOADate, 0)
              zcurve.AddPoint(dt0.ToOADate, avg)
              zcurve.AddPoint(key.ToOADate, avg)
              zcurve.AddPoint(key.ToOADate, 0)
            ElseIf eScaleType = clsAxis.enumScaleType.Date_Julian Then
              If eScaleType = clsAxis.enumScaleType.Date_Julian Then
                ' The outer test already guarantees the Julian scale, so the key is always folded
                ' to year 2000 here.
                key = New Date(year, key.Month, key.Day, key.Hour, key.Minute, key.Second)
              End If
              CheckMissing(ZedCurve, key)
              zcurve.AddPoint(key.ToOADate, avg)
            ElseIf IsBoxWhisker Then
              Dim BarWidth As Double = Choose(AggregationPeriod + 1, 0, 0, 1 / 24, 1, 7, 30, 365) / 2
              ' The width is the period length in days, picked by the AggregationPeriod index,
              ' scaled by SymbolSize/10. For example, a 7-day period with SymbolSize 5 gives 3.5
              ' days.
              BarWidth = Choose(AggregationPeriod + 1, 0, 0, 1 / 24, 1, 7, 30, 365) * SymbolSize / 10
              Dim bwMean As Double, bwMin As Double, bwMax As Double, bwLower As Double, bwUpper As Double
              CalcStats(sd(key), bwMean, bwMin, bwMax, bwLower, bwUpper)
              ' Unaggregated box plots show only a horizontal dash at the mean. Aggregated ones
              ' draw the full symbol, with the mean line passing through it when a line type is
              ' set.
              If AggregationPeriod_TS = enumAggregationPeriod.None Then
                zcurve.Line.IsVisible = Not (LineType = enumLineType.None)
                zcurve.Symbol.Type = ZedGraph.SymbolType.HDash
                zcurve.Symbol.IsVisible = True
                zcurve.AddPoint(key.ToOADate, bwMean)
              Else
                zcurve.Line.IsVisible = True
                If LineType <> enumLineType.None Then
                  CheckMissing(ZedCurve, key)
                  zcurve.AddPoint(key.ToOADate, bwMean)
                End If
                zcurve.Symbol.Type = ZedGraph.SymbolType.None
                zcurve.Symbol.IsVisible = False
                If LineType = enumLineType.None Then
                  zcurve.Line.Style = System.Drawing.Drawing2D.DashStyle.Solid
                End If
                ' Passing the bucket's values only for symbol types other than plain Box_Whisker
                ' lets AddBWSymbol show the individual points too.
                AddBWSymbol(ZedCurve, key.ToOADate, BarWidth, bwMean, bwMin, bwMax, bwLower, bwUpper, IIf(SymbolType = enumSymbolType.Box_Whisker, Nothing, sd(key)))
                If LineType <> enumLineType.None Then
                  zcurve.AddPoint(key.ToOADate, bwMean)
                End If
              End If
            Else
              CheckMissing(ZedCurve, key)
              zcurve.AddPoint(key.ToOADate, avg)
            End If
            ' The summary tracks bucket averages, so Min/Max/Mean Value describe plotted averages
            ' rather than raw rows.
            fMean += avg
            fCount += 1
            fMin = Math.Min(fMin, avg)
            fMax = Math.Max(fMax, avg)

          Next
          ' An empty curve reports zero values and the current time for both dates instead of the
          ' sentinel min/max.
          If zcurve.NPts = 0 Then
            fMin = 0 : fMax = 0
            dt = Now : dt1 = Now
          Else
            dt = sd.Keys.First : dt1 = sd.Keys.Last
          End If

          ' Mean and exceedance percentage guard against division by zero with Math.Max(…, 1). For
          ' example, 5 exceedances in 200 rows gives 2.5%.
          StatsText = String.Format("Station: {0}\nPCode: {1}\nCount: {2}\nNon-Calc: {3}\nNon-Det: {4}\nExceed: {5} ({11:N1}%)\nMin Date: {6}\nMax Date: {7}\nMin Value: {8:N3}\nMax Value: {9:N3}\nMean Value: {10:N3}",
                                    _StationID, _PCode, fCount, Table.NumNonCalc, Table.NumNonDetect, Table.NumExceed, dt.ToString(MyDateTimeFormat), dt1.ToString(MyDateTimeFormat), fMin, fMax, fMean / Math.Max(fCount, 1), Table.NumExceed * 100 / Math.Max(dtData.Rows.Count, 1))
        End If
#End Region
      End If
      ' Cleared only on the success paths, so a failed or cancelled load leaves the series marked
      ' for reload.
      _NeedsReload = False
      Return True
    End If
  End Function
End Class
