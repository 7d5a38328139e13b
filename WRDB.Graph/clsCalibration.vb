' Holds one calibration setup and turns it into comparison statistics. Aggregate branches hold
' stations, and stations hold parameters; each parameter lists the measured and simulated source
' stations and PCodes merged into it. GetData reads one side of an aggregate station and PCode,
' merging sources through AggregateDate. PairData interpolates simulated values at the measured
' times, CalcStats feeds the pairs or raw values to Describe and computes the error scores, and
' CreateReport runs that chain for each station and PCode into HTML. SaveSettings and
' LoadSettingsAsync round-trip the whole mapping as flat numbered keys in one ini section.
Imports System.Threading
Imports WRDB.Data
Imports WRDB.Controls

''' <summary>
''' A calibration data set: maps stations and PCodes of a measured table and of a simulated (model)
''' table onto aggregate branches, stations and parameters, reads both sides as time series, and
''' computes the calibration statistics that compare them.
''' </summary>
Public Class clsCalibration

    ''' <summary>
    ''' Chooses which table and which source lists GetData reads.
    ''' </summary>
    Public Enum enumDataType
        Measured
        Simulated
    End Enum

    ''' <summary>
    ''' Settings store these values as integers, so the member order is part of the saved file
    ''' format. The same holds for enumCalcMethod and enumSeriesOrder.
    ''' </summary>
    Public Enum enumTimeAgg
        None
        Hour
        Day
        Week
        Month
    End Enum

    Public Enum enumCalcMethod
        PairedData
        AllData
    End Enum

    Public Enum enumSeriesOrder
        Measured
        Simulated
    End Enum

    Public Enum enumReportStyle
        Summary
        Detailed
    End Enum

    ''' <summary>Descriptive statistics of one side; Percentiles holds the values at Calibration percentiles (Lo, 25, 50, 75, Hi).</summary>
    Public Structure structStats
        Public Count As Integer
        Public Mean As Double
        Public Min As Double
        Public Max As Double
        Public StdDev As Double
        ''' <summary>
        ''' Describe allocates one entry per PercentileLevels value, in the same order.
        ''' </summary>
        Public Percentiles() As Double
    End Structure

    ''' <summary>Statistics of the simulated-minus-measured errors over the paired points.</summary>
    Public Structure structErrorStats
        Public Count As Integer
        Public MeanError As Double
        Public MeanAbsError As Double
        Public RMSError As Double
        Public RelativeError As Double
        Public NashSutcliffe As Double
        Public RSquared As Double
        Public IndexOfAgreement As Double
    End Structure

    ''' <summary>Percentiles reported, in percent; index 0 is the low and the last the high percentile.</summary>
    Public Shared ReadOnly PercentileLevels() As Double = {10, 25, 50, 75, 90}

    ''' <summary>A new calibration has one series format (the calibration form keeps at least one).</summary>
    Friend Sub New(CalName As String)
        Name = CalName
        SeriesFormats.Add(New clsSeriesFormat)
    End Sub

    Friend Property Name As String
    Friend Property tblMeasured As clsTable
    Friend Property tblSimulated As clsTable
    ''' <summary>
    ''' Keyed by branch name. FindParameter searches the branches in this dictionary's enumeration
    ''' order.
    ''' </summary>
    Friend Property dictBranches As New Dictionary(Of String, clsBranch)
    Friend Property SeriesFormats As New List(Of clsSeriesFormat)
    Friend Property SeriesGroups As New List(Of clsSeriesGroup)
    Friend Property SeriesOrder As enumSeriesOrder = enumSeriesOrder.Measured
    Friend Property WeightingParameter As String = ""
    ''' <summary>
    ''' The default MinDate and MaxDate leave the date window open at both ends when passed to
    ''' GetResultsAsync.
    ''' </summary>
    Friend Property MinDate As Date = Date.MinValue
    Friend Property MaxDate As Date = Date.MaxValue
    Friend Property TimeAggregation As enumTimeAgg = enumTimeAgg.None
    Friend Property CalcMethod As enumCalcMethod = enumCalcMethod.PairedData
    Friend Property AutoSeriesPrefix As Boolean = True
    Friend Property SeriesPrefix As String = ""
    Friend Property LegendSuffixMeasured As String = "(Meas)"
    Friend Property LegendSuffixSimulated As String = "(Sim)"

    Friend ReadOnly Property PercentileStringLo As String
        Get
            ' With the current levels this gives "10", and PercentileStringHi gives "90".
            Return $"{PercentileLevels(0)}"
        End Get
    End Property

    Friend ReadOnly Property PercentileStringHi As String
        Get
            Return $"{PercentileLevels(PercentileLevels.Length - 1)}"
        End Get
    End Property

    Friend Function PercentileLo(Percentiles() As Double) As Double
        ' A missing or empty array gives 0, so a default structStats with no Percentiles array
        ' does not throw here.
        Return If(Percentiles Is Nothing OrElse Percentiles.Length = 0, 0, Percentiles(0))
    End Function

    Friend Function PercentileHi(Percentiles() As Double) As Double
        Return If(Percentiles Is Nothing OrElse Percentiles.Length = 0, 0, Percentiles(Percentiles.Length - 1))
    End Function

    Friend Function Clone() As clsCalibration
        ' MemberwiseClone copies references. The branches are therefore rebuilt through their own
        ' Clone, so editing the copy's mapping leaves the original alone. The series lists become
        ' new lists holding the same format and group objects, and both tables stay shared with
        ' the original.
        Dim c As clsCalibration = CType(MemberwiseClone(), clsCalibration)
        c.dictBranches = New Dictionary(Of String, clsBranch)
        For Each kv In dictBranches
            c.dictBranches.Add(kv.Key, kv.Value.Clone)
        Next
        c.SeriesFormats = New List(Of clsSeriesFormat)(SeriesFormats)
        c.SeriesGroups = New List(Of clsSeriesGroup)(SeriesGroups)
        Return c
    End Function

    ''' <summary>The mapped parameter of aggregate Station and PCode (first branch that has it).</summary>
    Private Function FindParameter(Station As String, PCode As String) As clsParameter
        For Each b As clsBranch In dictBranches.Values
            ' When the same station and PCode are mapped under several branches, the first branch
            ' found wins.
            If b.dictStations.ContainsKey(Station) AndAlso b.dictStations(Station).dictParameters.ContainsKey(PCode) Then Return b.dictStations(Station).dictParameters(PCode)
        Next
        Return Nothing
    End Function

    ''' <summary>First measured station mapped onto the aggregate station and PCode.</summary>
    Friend Function GetSourceStationID(Station As String, PCode As String) As String
        Dim p As clsParameter = FindParameter(Station, PCode)
        ' An unmapped station, or one with no measured sources, falls back to the aggregate name
        ' itself. GetSourcePCode does the same for PCodes.
        Return If(p Is Nothing OrElse p.lstStationsMeas.Count = 0, Station, p.lstStationsMeas(0))
    End Function

    ''' <summary>First measured PCode mapped onto the aggregate station and PCode.</summary>
    Friend Function GetSourcePCode(Station As String, PCode As String) As String
        Dim p As clsParameter = FindParameter(Station, PCode)
        Return If(p Is Nothing OrElse p.lstParametersMeas.Count = 0, PCode, p.lstParametersMeas(0))
    End Function

    ''' <summary>
    ''' Date_Time and Result rows of one side for an aggregate station and PCode: the values of every
    ''' mapped source station and PCode within MinDate-MaxDate (and the parameter's depth range),
    ''' averaged where they share a time, then averaged by TimeAggregation; sorted by time.
    ''' </summary>
    Friend Async Function GetData(Station As String, PCode As String, DataType As enumDataType, ct As CancellationToken) As Task(Of DataTable)
        Dim dt As New DataTable
        dt.Columns.Add("Date_Time", GetType(Date))
        dt.Columns.Add("Result", GetType(Double))
        Dim p As clsParameter = FindParameter(Station, PCode)
        Dim tbl As clsTable = If(DataType = enumDataType.Measured, tblMeasured, tblSimulated)
        ' Returns an empty two-column table rather than Nothing, so callers can always read Rows.
        If p Is Nothing OrElse tbl Is Nothing Then Return dt
        Dim stations As List(Of String) = If(DataType = enumDataType.Measured, p.lstStationsMeas, p.lstStationsSim)
        Dim pcodes As List(Of String) = If(DataType = enumDataType.Measured, p.lstParametersMeas, p.lstParametersSim)
        ' Keyed by the aggregated time, which keeps the output sorted and gathers every source's
        ' values for the same period into one list.
        Dim values As New SortedDictionary(Of Date, List(Of Double))
        For Each st As String In stations
            For Each pc As String In pcodes
                ct.ThrowIfCancellationRequested()
                ' A parameter whose depths are both 0 is read with no depth limit. MinDepth 0 with
                ' MaxDepth 5 keeps only depths from 0 to 5.
                Dim src As DataTable = Await tbl.GetResultsAsync(st, pc, MinDate, MaxDate, If(p.MinDepth = 0 AndAlso p.MaxDepth = 0, Double.MinValue, p.MinDepth), If(p.MinDepth = 0 AndAlso p.MaxDepth = 0, Double.MaxValue, p.MaxDepth), Double.MinValue, Double.MaxValue, Nothing, Nothing, Nothing, Nothing, ct)
                ' A source that returns no table is skipped; the other sources are still read.
                If src Is Nothing Then Continue For
                For Each r As DataRow In src.Rows
                    ' With Day aggregation, readings of 3 at 09:00 and 5 at 15:00 on one day fall
                    ' under that day's midnight and average to 4. With None, only identical times
                    ' merge.
                    Dim d As Date = AggregateDate(CDate(r(0)))
                    If Not values.ContainsKey(d) Then values.Add(d, New List(Of Double))
                    values(d).Add(CDbl(r(1)))
                Next
            Next
        Next
        For Each kv In values
            ' A plain average, so each reading counts once whichever source station or PCode it
            ' came from.
            dt.Rows.Add(kv.Key, kv.Value.Average)
        Next
        Return dt
    End Function

    ''' <summary>Start of the TimeAggregation period that holds d (d itself when None).</summary>
    Friend Function AggregateDate(d As Date) As Date
        Select Case TimeAggregation
            Case enumTimeAgg.Hour : Return New Date(d.Year, d.Month, d.Day, d.Hour, 0, 0)
            Case enumTimeAgg.Day : Return d.Date
            ' DayOfWeek counts Sunday as 0, so weeks start on Sunday. A Wednesday (3) moves back
            ' three days.
            Case enumTimeAgg.Week : Return d.Date.AddDays(-d.DayOfWeek)
            Case enumTimeAgg.Month : Return New Date(d.Year, d.Month, 1)
            Case Else : Return d
        End Select
    End Function

    ''' <summary>Value at percentile Pct (0-100) of Sorted values, linear between ranks.</summary>
    Friend Shared Function Percentile(Sorted As IList(Of Double), Pct As Double) As Double
        If Sorted.Count = 0 Then Return 0
        ' For 5 sorted values, Pct 25 gives pos 1, which is exactly the second value. Pct 90 gives
        ' pos 3.6, which is the fourth value plus 0.6 of the step to the fifth.
        Dim pos As Double = Pct / 100 * (Sorted.Count - 1)
        Dim i As Integer = CInt(Math.Floor(pos))
        ' At Pct 100, pos equals the last index, and there is no next value to interpolate toward,
        ' so the last value is returned directly.
        If i >= Sorted.Count - 1 Then Return Sorted(Sorted.Count - 1)
        Return Sorted(i) + (Sorted(i + 1) - Sorted(i)) * (pos - i)
    End Function

    Friend Shared Function Describe(Values As IEnumerable(Of Double)) As structStats
        ' Sorting ascending makes Min and Max the first and last values and gives Percentile the
        ' ordered input it needs.
        Dim v As List(Of Double) = Values.OrderBy(Function(x) x).ToList
        ' The Percentiles array is allocated even when there are no values, so its entries stay 0
        ' rather than the array being Nothing.
        Dim s As New structStats With {.Count = v.Count, .Percentiles = New Double(PercentileLevels.Length - 1) {}}
        If v.Count = 0 Then Return s
        s.Mean = v.Average
        s.Min = v.First
        s.Max = v.Last
        If v.Count > 1 Then
            Dim m As Double = s.Mean
            ' This is the sample standard deviation, dividing by n - 1. A single value leaves
            ' StdDev at 0.
            s.StdDev = Math.Sqrt(v.Sum(Function(x) (x - m) ^ 2) / (v.Count - 1))
        End If
        For i As Integer = 0 To PercentileLevels.Length - 1
            s.Percentiles(i) = Percentile(v, PercentileLevels(i))
        Next
        Return s
    End Function

    ''' <summary>
    ''' Pairs each measured value with the simulated value at its time (linear interpolation between
    ''' the bracketing simulated times; measured times outside the simulated record are left out).
    ''' </summary>
    Friend Shared Function PairData(dtMeas As DataTable, dtSim As DataTable) As List(Of Tuple(Of Date, Double, Double))
        Dim pairs As New List(Of Tuple(Of Date, Double, Double))
        If dtMeas Is Nothing OrElse dtSim Is Nothing Then Return pairs
        Dim sim As New SortedList(Of Date, Double)
        For Each r As DataRow In dtSim.Rows
            ' When several simulated rows share a time, the first one is kept and the others are
            ' ignored.
            If Not sim.ContainsKey(CDate(r(0))) Then sim.Add(CDate(r(0)), CDbl(r(1)))
        Next
        If sim.Count = 0 Then Return pairs
        ' SortedList keeps its keys ordered, which the binary search below relies on.
        Dim keys As IList(Of Date) = sim.Keys
        For Each r As DataRow In dtMeas.Rows
            Dim d As Date = CDate(r(0))
            ' There is no extrapolation; a measured time outside the simulated range gets no pair.
            If d < keys(0) OrElse d > keys(keys.Count - 1) Then Continue For
            ' Binary search for the first simulated time at or after d.
            Dim lo As Integer = 0, hi As Integer = keys.Count - 1
            Do While lo < hi
                Dim m As Integer = (lo + hi) \ 2
                ' The search ends with lo at the first key not before d. Because d is no later
                ' than the last key, such a key always exists. Because d is after keys(0) whenever
                ' it is not equal to it, lo - 1 is valid in the interpolation branch.
                If keys(m) < d Then lo = m + 1 Else hi = m
            Loop
            Dim y As Double
            If keys(lo) = d Then
                y = sim.Values(lo)
            Else
                Dim d0 As Date = keys(lo - 1), d1 As Date = keys(lo)
                ' With simulated values 2 at day 0 and 6 at day 4, a measurement at day 1 pairs
                ' with 2 + 4 × 1/4 = 3.
                y = sim.Values(lo - 1) + (sim.Values(lo) - sim.Values(lo - 1)) * (d - d0).TotalDays / (d1 - d0).TotalDays
            End If
            ' Each tuple holds the time, the measured value and the simulated value, in that
            ' order.
            pairs.Add(Tuple.Create(d, CDbl(r(1)), y))
        Next
        Return pairs
    End Function

    ''' <summary>
    ''' Calibration statistics of measured against simulated data: descriptive statistics of each
    ''' side (index 0 measured, 1 simulated; paired values only when CalcMethod is PairedData), the
    ''' number of pairs whose simulated value lies outside the measured low-high percentile band,
    ''' and the error statistics of the pairs (simulated - measured).
    ''' </summary>
    Friend Function CalcStats(dtMeas As DataTable, dtSim As DataTable) As (statsArray As structStats(), NumExceed As Integer, ErrorStats As structErrorStats, errordata As List(Of Tuple(Of Date, Double, Double)))
        Dim pairs As List(Of Tuple(Of Date, Double, Double)) = PairData(dtMeas, dtSim)
        Dim stats(1) As structStats
        If CalcMethod = enumCalcMethod.PairedData Then
            stats(0) = Describe(pairs.Select(Function(t) t.Item2))
            stats(1) = Describe(pairs.Select(Function(t) t.Item3))
        Else
            ' With AllData, every row of each side is described, so the two counts can differ from
            ' each other and from the number of pairs.
            stats(0) = Describe(If(dtMeas Is Nothing, New Double() {}, dtMeas.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(1)))))
            stats(1) = Describe(If(dtSim Is Nothing, New Double() {}, dtSim.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(1)))))
        End If
        ' The error statistics always come from the pairs, even when the descriptive statistics
        ' use AllData.
        Dim err As New structErrorStats With {.Count = pairs.Count}
        Dim numExceed As Integer = 0
        If pairs.Count > 0 Then
            Dim meas = pairs.Select(Function(t) t.Item2).ToList
            Dim simv = pairs.Select(Function(t) t.Item3).ToList
            Dim n As Integer = pairs.Count
            Dim mMean As Double = meas.Average, sMean As Double = simv.Average
            ' A positive value means the simulated values are above the measured ones on average.
            err.MeanError = sMean - mMean
            err.MeanAbsError = pairs.Average(Function(t) Math.Abs(t.Item3 - t.Item2))
            err.RMSError = Math.Sqrt(pairs.Average(Function(t) (t.Item3 - t.Item2) ^ 2))
            ' This is the mean absolute error as a percentage of the absolute measured mean. An
            ' error of 0.5 against a mean of 10 gives 5. A zero mean gives 0 instead of dividing
            ' by zero.
            err.RelativeError = If(mMean = 0, 0, err.MeanAbsError / Math.Abs(mMean) * 100)
            Dim ssRes As Double = pairs.Sum(Function(t) (t.Item3 - t.Item2) ^ 2)
            Dim ssTot As Double = meas.Sum(Function(x) (x - mMean) ^ 2)
            ' A value of 1 means the pairs match exactly. When all measured values are equal,
            ' ssTot is 0 and the result is set to 0.
            err.NashSutcliffe = If(ssTot = 0, 0, 1 - ssRes / ssTot)
            Dim sxy As Double = pairs.Sum(Function(t) (t.Item2 - mMean) * (t.Item3 - sMean))
            Dim syy As Double = simv.Sum(Function(y) (y - sMean) ^ 2)
            ' This is the squared correlation of measured with simulated values, sxy² / (sxx ·
            ' syy). Either side being constant gives 0.
            err.RSquared = If(ssTot = 0 OrElse syy = 0, 0, sxy ^ 2 / (ssTot * syy))
            Dim denom As Double = pairs.Sum(Function(t) (Math.Abs(t.Item3 - mMean) + Math.Abs(t.Item2 - mMean)) ^ 2)
            ' The denominator sums, for each pair, the squared total of both values' distances
            ' from the measured mean. The score is 1 for an exact match and is set to 0 when the
            ' denominator is 0.
            err.IndexOfAgreement = If(denom = 0, 0, 1 - ssRes / denom)
            ' The band comes from the measured statistics above, so under AllData it uses every
            ' measured value, not only the paired ones.
            Dim lo As Double = PercentileLo(stats(0).Percentiles), hi As Double = PercentileHi(stats(0).Percentiles)
            numExceed = simv.Where(Function(y) y < lo OrElse y > hi).Count
        End If
        Return (stats, numExceed, err, pairs)
    End Function

    ''' <summary>HTML table of the calibration statistics of each listed station (graph) and PCode (series).</summary>
    Friend Async Function CreateReport(Stations As List(Of String), PCodes As List(Of String), Style As enumReportStyle, FontSize As clsHTMLBuilder.enumFontSize, ct As CancellationToken) As Task(Of String)
        Dim sb As New Text.StringBuilder
        ' A FontSize name beginning with "Value" has its remaining text used as a point size, so
        ' Value12 would give 12pt. Other names are used in lower case as a CSS size keyword.
        sb.Append($"<table border=""1"" style=""font-size:{If(FontSize.ToString.StartsWith("Value"), FontSize.ToString.Substring(5) & "pt", FontSize.ToString.ToLower)}"">")
        sb.Append("<tr><th>Station</th><th>PCode</th><th>N Meas</th><th>N Sim</th><th>Mean Meas</th><th>Mean Sim</th><th>Mean Error</th><th>Abs Error</th><th>RMS Error</th><th>Rel Error %</th>")
        If Style = enumReportStyle.Detailed Then sb.Append("<th>Nash-Sutcliffe</th><th>R&sup2;</th><th>Index of Agreement</th>")
        sb.Append("</tr>")
        ' Stations and PCodes pair up by index. Any entries beyond the shorter list's length are
        ' ignored.
        For i As Integer = 0 To Math.Min(Stations.Count, PCodes.Count) - 1
            ' Rows are built one after another. A cancelled token makes GetData throw, which ends
            ' the whole report.
            Dim dm = Await GetData(Stations(i), PCodes(i), enumDataType.Measured, ct)
            Dim ds = Await GetData(Stations(i), PCodes(i), enumDataType.Simulated, ct)
            Dim r = CalcStats(dm, ds)
            With r.ErrorStats
                ' Names are HTML-encoded so that characters such as < or & in a station or PCode
                ' do not break the table.
                sb.Append($"<tr><td>{Net.WebUtility.HtmlEncode(Stations(i))}</td><td>{Net.WebUtility.HtmlEncode(PCodes(i))}</td><td>{r.statsArray(0).Count}</td><td>{r.statsArray(1).Count}</td><td>{r.statsArray(0).Mean:N3}</td><td>{r.statsArray(1).Mean:N3}</td><td>{ .MeanError:N3}</td><td>{ .MeanAbsError:N3}</td><td>{ .RMSError:N3}</td><td>{ .RelativeError:N1}</td>")
                If Style = enumReportStyle.Detailed Then sb.Append($"<td>{ .NashSutcliffe:N3}</td><td>{ .RSquared:N3}</td><td>{ .IndexOfAgreement:N3}</td>")
            End With
            sb.Append("</tr>")
        Next
        sb.Append("</table>")
        Return sb.ToString
    End Function

#Region "Settings"

    Private Shared Function JoinList(l As List(Of String)) As String
        ' A name containing ";" would be read back by SplitList as two entries.
        Return String.Join(";", l)
    End Function

    Private Shared Function SplitList(s As String) As List(Of String)
        ' An empty or missing value gives an empty list rather than a list holding one empty name.
        Return If(String.IsNullOrEmpty(s), New List(Of String), s.Split(";"c).ToList)
    End Function

    ''' <summary>Writes the mappings and options to a section of a .graph or .GraphCalib file.</summary>
    Friend Sub SaveSettings(ini As clsIniFile, Section As String)
        ' Invariant culture keeps decimal points and dates readable on a machine with different
        ' regional settings.
        Dim inv = Globalization.CultureInfo.InvariantCulture
        ini.SetKeyText(Section, "CalibrationName", Name, "")
        ini.SetKeyText(Section, "MeasuredTable", If(tblMeasured Is Nothing, "", tblMeasured.TableName), "")
        ini.SetKeyText(Section, "SimulatedTable", If(tblSimulated Is Nothing, "", tblSimulated.TableName), "")
        ' The "o" round-trip format matches the RoundtripKind parse in LoadSettingsAsync, so the
        ' date and its kind come back unchanged.
        ini.SetKeyText(Section, "MinDate", MinDate.ToString("o", inv), "")
        ini.SetKeyText(Section, "MaxDate", MaxDate.ToString("o", inv), "")
        ini.SetKeyText(Section, "TimeAggregation", CInt(TimeAggregation).ToString, "")
        ini.SetKeyText(Section, "CalcMethod", CInt(CalcMethod).ToString, "")
        ini.SetKeyText(Section, "SeriesOrder", CInt(SeriesOrder).ToString, "")
        ini.SetKeyText(Section, "WeightingParameter", WeightingParameter, "")
        ini.SetKeyText(Section, "AutoSeriesPrefix", AutoSeriesPrefix.ToString, "")
        ini.SetKeyText(Section, "SeriesPrefix", SeriesPrefix, "")
        ini.SetKeyText(Section, "LegendSuffixMeasured", LegendSuffixMeasured, "")
        ini.SetKeyText(Section, "LegendSuffixSimulated", LegendSuffixSimulated, "")
        ' The nested mapping is flattened to one numbered key group per parameter (Map0_Branch,
        ' Map0_Station and so on), and the total is written afterwards as NumMappings.
        Dim n As Integer = 0
        For Each b As clsBranch In dictBranches.Values
            For Each st As clsStation In b.dictStations.Values
                For Each p As clsParameter In st.dictParameters.Values
                    Dim k As String = $"Map{n}_"
                    ini.SetKeyText(Section, k & "Branch", b.Name, "")
                    ini.SetKeyText(Section, k & "Station", st.Name, "")
                    ' A station's Length is written again for each of its parameters. On load, the
                    ' last copy read is kept.
                    ini.SetKeyText(Section, k & "Length", st.Length.ToString(inv), "")
                    ini.SetKeyText(Section, k & "Parameter", p.Name, "")
                    ini.SetKeyText(Section, k & "StationsMeas", JoinList(p.lstStationsMeas), "")
                    ini.SetKeyText(Section, k & "ParametersMeas", JoinList(p.lstParametersMeas), "")
                    ini.SetKeyText(Section, k & "StationsSim", JoinList(p.lstStationsSim), "")
                    ini.SetKeyText(Section, k & "ParametersSim", JoinList(p.lstParametersSim), "")
                    ini.SetKeyText(Section, k & "MinDepth", p.MinDepth.ToString(inv), "")
                    ini.SetKeyText(Section, k & "MaxDepth", p.MaxDepth.ToString(inv), "")
                    n += 1
                Next
            Next
        Next
        ini.SetKeyText(Section, "NumMappings", n.ToString, "")
    End Sub

    ''' <summary>
    ''' Reads what SaveSettings wrote. The measured and simulated tables are the open tables of those
    ''' names, or placeholders holding only the name until the tables are opened.
    ''' </summary>
    Friend Async Function LoadSettingsAsync(ini As clsIniFile, Section As String) As Task
        Dim inv = Globalization.CultureInfo.InvariantCulture
        ' The current values are the defaults, so keys missing from the file leave those
        ' properties unchanged.
        Name = ini.GetKeyText(Section, "CalibrationName", Name)
        tblMeasured = FindTable(ini.GetKeyText(Section, "MeasuredTable", ""))
        tblSimulated = FindTable(ini.GetKeyText(Section, "SimulatedTable", ""))
        Dim d As Date
        If Date.TryParse(ini.GetKeyText(Section, "MinDate", ""), inv, Globalization.DateTimeStyles.RoundtripKind, d) Then MinDate = d
        If Date.TryParse(ini.GetKeyText(Section, "MaxDate", ""), inv, Globalization.DateTimeStyles.RoundtripKind, d) Then MaxDate = d
        ' Val reads the leading number. A missing or non-numeric key gives 0, the first enum
        ' member: None, PairedData or Measured.
        TimeAggregation = CInt(Val(ini.GetKeyText(Section, "TimeAggregation", "0")))
        CalcMethod = CInt(Val(ini.GetKeyText(Section, "CalcMethod", "0")))
        SeriesOrder = CInt(Val(ini.GetKeyText(Section, "SeriesOrder", "0")))
        WeightingParameter = ini.GetKeyText(Section, "WeightingParameter", "")
        ' Reads the "True" or "False" that Boolean.ToString wrote.
        AutoSeriesPrefix = CBool(ini.GetKeyText(Section, "AutoSeriesPrefix", "True"))
        SeriesPrefix = ini.GetKeyText(Section, "SeriesPrefix", "")
        LegendSuffixMeasured = ini.GetKeyText(Section, "LegendSuffixMeasured", LegendSuffixMeasured)
        LegendSuffixSimulated = ini.GetKeyText(Section, "LegendSuffixSimulated", LegendSuffixSimulated)
        ' The mapping is rebuilt from scratch. Branches and stations are created the first time a
        ' key group names them.
        dictBranches.Clear()
        For n As Integer = 0 To CInt(Val(ini.GetKeyText(Section, "NumMappings", "0"))) - 1
            Dim k As String = $"Map{n}_"
            Dim bName As String = ini.GetKeyText(Section, k & "Branch", "")
            Dim sName As String = ini.GetKeyText(Section, k & "Station", "")
            Dim pName As String = ini.GetKeyText(Section, k & "Parameter", "")
            If Not dictBranches.ContainsKey(bName) Then dictBranches.Add(bName, New clsBranch(bName))
            Dim b As clsBranch = dictBranches(bName)
            If Not b.dictStations.ContainsKey(sName) Then b.dictStations.Add(sName, New clsStation(sName))
            Dim st As clsStation = b.dictStations(sName)
            ' Parsed with the invariant culture to match SaveSettings. Text that is not a number
            ' makes Double.Parse throw.
            st.Length = Double.Parse(ini.GetKeyText(Section, k & "Length", "0"), inv)
            Dim p As New clsParameter(pName)
            p.lstStationsMeas = SplitList(ini.GetKeyText(Section, k & "StationsMeas", ""))
            p.lstParametersMeas = SplitList(ini.GetKeyText(Section, k & "ParametersMeas", ""))
            p.lstStationsSim = SplitList(ini.GetKeyText(Section, k & "StationsSim", ""))
            p.lstParametersSim = SplitList(ini.GetKeyText(Section, k & "ParametersSim", ""))
            p.MinDepth = Double.Parse(ini.GetKeyText(Section, k & "MinDepth", "0"), inv)
            p.MaxDepth = Double.Parse(ini.GetKeyText(Section, k & "MaxDepth", "0"), inv)
            ' Assigning through the indexer means a repeated parameter name under the same station
            ' replaces the earlier entry instead of throwing.
            st.dictParameters(pName) = p
        Next
        ' Nothing above is awaited, so the returned task is already complete when the method
        ' returns.
        Await Task.CompletedTask
    End Function

    Private Shared Function FindTable(TableName As String) As clsTable
        If TableName = "" Then Return Nothing
        ' While GraphForm is Nothing, the open tables are not searched and a placeholder is
        ' returned.
        If GraphForm IsNot Nothing Then
            For Each t As clsTable In OpenTables
                If t.TableName = TableName Then Return t
            Next
        End If
        ' Each unmatched name gets its own new placeholder, so the measured and simulated sides
        ' never share a placeholder object.
        Return New clsTable With {.TableName = TableName}
    End Function

#End Region

#Region "Layout strings"

    ''' <summary>Layout cell text naming a calibration statistics block: "Calibration Stats: cal;branch;station;parameter".</summary>
    Friend Shared Function GetCalibrationString(Calibration As String, Branch As String, Station As String, Parameter As String) As String
        ' No field may contain ";", because TryParseCalibrationString splits on it and expects
        ' exactly four parts.
        Return $"Calibration Stats: {Calibration};{Branch};{Station};{Parameter}"
    End Function

    Friend Shared Function TryParseCalibrationString(s As String, ByRef Calibration As String, ByRef Branch As String, ByRef Station As String, ByRef Parameter As String) As Boolean
        Const prefix As String = "Calibration Stats: "
        ' The prefix must match exactly and with the same case, or the text is not treated as a
        ' statistics block.
        If s Is Nothing OrElse Not s.StartsWith(prefix) Then Return False
        Dim parts() As String = s.Substring(prefix.Length).Split(";"c)
        ' A ";" inside any field gives more than four parts. The call then returns False and
        ' leaves the ByRef outputs unchanged.
        If parts.Length <> 4 Then Return False
        Calibration = parts(0) : Branch = parts(1) : Station = parts(2) : Parameter = parts(3)
        Return True
    End Function

#End Region

End Class
