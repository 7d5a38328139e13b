Imports ZedGraph
Imports WRDB.Data

Partial Public Class frmSeries

#Region "Calculated series"

    ''' <summary>
    ''' Fits a distribution to the values of a probability series (Src: X = plotting probability,
    ''' Y = value) and draws the fitted value at each probability in Dst. ConfidenceInterval draws the
    ''' normal fit; Notes gets the parameters.
    ''' </summary>
    Friend Shared Sub ComputeProbFit(Fit As enumProbFit, ProbOption As enumProbOption, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Dim vals As New List(Of Double)
        For i As Integer = 0 To Src.NPts - 1
            vals.Add(Src.Points(i).Y)
        Next
        If vals.Count < 2 Then Notes = "Not enough points to fit a distribution." : Return
        Dim useLog As Boolean = Fit = enumProbFit.LogNormal OrElse Fit = enumProbFit.LogPearson3
        If useLog AndAlso vals.Any(Function(v) v <= 0) Then Notes = "Log fits need values greater than zero." : Return
        Dim x As List(Of Double) = If(useLog, vals.Select(Function(v) Math.Log10(v)).ToList, vals)
        Dim n As Integer = x.Count
        Dim mean As Double = x.Average
        Dim sd As Double = Math.Sqrt(x.Sum(Function(v) (v - mean) ^ 2) / (n - 1))
        Dim skew As Double = 0
        If Fit = enumProbFit.LogPearson3 AndAlso n > 2 AndAlso sd > 0 Then skew = n * x.Sum(Function(v) (v - mean) ^ 3) / ((n - 1) * (n - 2) * sd ^ 3)
        Dst.Clear()
        For i As Integer = 0 To Src.NPts - 1
            Dim p As Double = Src.Points(i).X
            ' "Greater than" plots hold exceedance probabilities; the fit works in non-exceedance.
            Dim pNon As Double = If(ProbOption = enumProbOption.GreaterThan_Incr OrElse ProbOption = enumProbOption.GreaterThan_Decr, 1 - p, p)
            Dim k As Double = If(Fit = enumProbFit.LogPearson3, modProbability.LP3(pNon, skew), modProbability.NormalInv(pNon))
            Dim y As Double = mean + k * sd
            Dst.AddPoint(p, If(useLog, 10 ^ y, y))
        Next
        Dim sorted = Enumerable.Range(0, Dst.NPts).Select(Function(i) Dst.Points(i)).OrderBy(Function(pp) pp.X).ToList
        Dst.Clear()
        For Each pp In sorted
            Dst.AddPoint(pp)
        Next
        Notes = $"{Fit} fit: mean {mean:N4}, std. dev. {sd:N4}{If(Fit = enumProbFit.LogPearson3, $", skew {skew:N4}", "")}{If(useLog, " (log10 values)", "")}"
    End Sub

    ''' <summary>Least-squares (or 1:1) line through the points of a scatter series, drawn across the range of X.</summary>
    Friend Shared Sub ComputeScatterFit(Fit As enumCurveFit, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Dim pts As New List(Of Tuple(Of Double, Double))
        For i As Integer = 0 To Src.NPts - 1
            pts.Add(Tuple.Create(Src.Points(i).X, Src.Points(i).Y))
        Next
        Dst.Clear()
        If pts.Count = 0 Then Return
        Dim xmin As Double = pts.Min(Function(t) t.Item1), xmax As Double = pts.Max(Function(t) t.Item1)
        If Fit = enumCurveFit.OneToOne Then
            Dim lo As Double = Math.Min(xmin, pts.Min(Function(t) t.Item2)), hi As Double = Math.Max(xmax, pts.Max(Function(t) t.Item2))
            Dst.AddPoint(lo, lo)
            Dst.AddPoint(hi, hi)
            Notes = "1:1 line (Y = X)"
            Return
        End If
        Dim st As New modProbability.structFitStats
        If Not modProbability.ComputeLeastSquares(pts, Fit, st) Then Notes = "Unable to compute the fit." : Return
        Const n As Integer = 50
        For i As Integer = 0 To n
            Dim x As Double = xmin + (xmax - xmin) * i / n
            Dim y As Double
            Select Case Fit
                Case enumCurveFit.Power : If x <= 0 Then Continue For Else y = Math.Exp(st.Intercept) * x ^ st.Slope
                Case enumCurveFit.Exponential : y = Math.Exp(st.Intercept + st.Slope * x)
                Case Else : y = st.Intercept + st.Slope * x
            End Select
            Dst.AddPoint(x, y)
        Next
        Notes = $"{Fit} fit: slope {st.Slope:G5}, intercept {st.Intercept:G5}, r {st.CorrCoef:N4}, RMS error {st.RMSError:G5}"
    End Sub

    ''' <summary>Horizontal lines at the minimum and maximum criteria across the series' X range (a limit left at its open value is not drawn).</summary>
    Friend Shared Sub ComputeLimits(MinCriteria As Double, MaxCriteria As Double, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Dst.Clear()
        If Src.NPts = 0 Then Return
        Dim xs = Enumerable.Range(0, Src.NPts).Select(Function(i) Src.Points(i).X).Where(Function(x) x <> Double.MaxValue).ToList
        If xs.Count = 0 Then Return
        Dim x0 As Double = xs.Min, x1 As Double = xs.Max
        Dim parts As New List(Of String)
        If MinCriteria <> Double.MinValue AndAlso MinCriteria <> 0 Then
            Dst.AddPoint(x0, MinCriteria) : Dst.AddPoint(x1, MinCriteria) : parts.Add($"Min Criteria: {MinCriteria}")
        End If
        If MaxCriteria <> Double.MaxValue AndAlso MaxCriteria <> 0 Then
            If Dst.NPts > 0 Then Dst.AddPoint(Double.MaxValue, Double.MaxValue)
            Dst.AddPoint(x0, MaxCriteria) : Dst.AddPoint(x1, MaxCriteria) : parts.Add($"Max Criteria: {MaxCriteria}")
        End If
        Notes = String.Join("\n", parts)
    End Sub

    ''' <summary>Copy of Src with each Y changed by an operator and value, e.g. "*2.2" or "+0".</summary>
    Friend Shared Sub ComputeAdjust(Op As String, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Op = Op.Trim
        Dim v As Double = If(Op.Length > 1, Val(Op.Substring(1)), 0)
        Dst.Clear()
        For i As Integer = 0 To Src.NPts - 1
            Dim p As PointPair = Src.Points(i)
            If p.Y = Double.MaxValue Then Dst.AddPoint(p.X, p.Y) : Continue For
            Dim y As Double
            Select Case If(Op = "", "+", Op.Substring(0, 1))
                Case "-" : y = p.Y - v
                Case "*" : y = p.Y * v
                Case "/" : y = If(v = 0, Double.NaN, p.Y / v)
                Case Else : y = p.Y + v
            End Select
            Dst.AddPoint(p.X, y)
        Next
        Notes = $"Adjusted by {Op}"
    End Sub

    ''' <summary>A horizontal line at Value across the series' X range.</summary>
    Friend Shared Sub ComputeConstant(Value As Double, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        ComputeLimits(Double.MinValue, Value, Src, Dst, Notes)
        Notes = $"Constant: {Value}"
    End Sub

    ''' <summary>Moving average of N consecutive points (plotted at the last point of each window).</summary>
    Friend Shared Sub ComputeMovingAvg(N As Integer, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Dst.Clear()
        N = Math.Max(1, N)
        Dim win As New Queue(Of Double)
        Dim sum As Double = 0
        For i As Integer = 0 To Src.NPts - 1
            Dim p As PointPair = Src.Points(i)
            If p.Y = Double.MaxValue Then Continue For
            win.Enqueue(p.Y) : sum += p.Y
            If win.Count > N Then sum -= win.Dequeue
            If win.Count = N Then Dst.AddPoint(p.X, sum / N)
        Next
        Notes = $"{N}-point moving average"
    End Sub

    ''' <summary>Sum (or difference) of two series at the X values of the first, the second interpolated linearly.</summary>
    Friend Shared Sub ComputeAdd_Subtract(IsAdd As Boolean, Src1 As LineItem, Src2 As LineItem, Dst As LineItem, ByRef Notes As String)
        Dst.Clear()
        Dim b = Enumerable.Range(0, Src2.NPts).Select(Function(i) Src2.Points(i)).Where(Function(p) p.X <> Double.MaxValue).OrderBy(Function(p) p.X).ToList
        If b.Count = 0 Then Return
        For i As Integer = 0 To Src1.NPts - 1
            Dim p As PointPair = Src1.Points(i)
            If p.X < b.First.X OrElse p.X > b.Last.X Then Continue For
            Dim j As Integer = b.FindIndex(Function(q) q.X >= p.X)
            Dim y2 As Double = If(b(j).X = p.X OrElse j = 0, b(j).Y, b(j - 1).Y + (b(j).Y - b(j - 1).Y) * (p.X - b(j - 1).X) / (b(j).X - b(j - 1).X))
            Dst.AddPoint(p.X, If(IsAdd, p.Y + y2, p.Y - y2))
        Next
        Notes = If(IsAdd, "Sum of two series", "Difference of two series")
    End Sub

    ''' <summary>
    ''' Criteria limits of a WRDB table (clsCriteria) for Station and PCode: on a time series at each
    ''' point's date, on other graphs at DateTime across the series' X range.
    ''' </summary>
    Friend Shared Sub ComputeLimits(GraphType As enumGraphType, Criteria As clsCriteria, StationID As String, PCode As String, DateTime As Date, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Dim r As Double = 0, mn As Double, mx As Double
        If GraphType <> enumGraphType.TimeSeries Then
            Criteria.TryGetCriteria(StationID, PCode, DateTime, "", r, mn, mx)
            ComputeLimits(mn, mx, Src, Dst, Notes)
            Return
        End If
        Dst.Clear()
        Dim mins As New PointPairList, maxs As New PointPairList
        For Each p As PointPair In Enumerable.Range(0, Src.NPts).Select(Function(i) Src.Points(i)).Where(Function(q) q.X <> Double.MaxValue).OrderBy(Function(q) q.X)
            r = p.Y
            Criteria.TryGetCriteria(StationID, PCode, Date.FromOADate(p.X), "", r, mn, mx)
            If mn <> Double.MinValue Then mins.Add(p.X, mn)
            If mx <> Double.MaxValue Then maxs.Add(p.X, mx)
        Next
        For Each pt As PointPair In mins
            Dst.AddPoint(pt)
        Next
        If mins.Count > 0 AndAlso maxs.Count > 0 Then Dst.AddPoint(Double.MaxValue, Double.MaxValue)
        For Each pt As PointPair In maxs
            Dst.AddPoint(pt)
        Next
        Notes = $"Criteria limits for {PCode} at {StationID}: {mins.Count} minimum, {maxs.Count} maximum"
    End Sub

    ''' <summary>A series from the rows of an X/Y table (dates as X on time series); blank rows are skipped.</summary>
    Friend Shared Sub ComputeVariable(Table As DataTable, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Dst.Clear()
        For Each dr As DataRow In Table.Rows
            If IsDBNull(dr(0)) OrElse IsDBNull(dr(1)) Then Continue For
            Dst.AddPoint(If(TypeOf dr(0) Is Date, CDate(dr(0)).ToOADate, CDbl(dr(0))), CDbl(dr(1)))
        Next
        Notes = $"Variable: {Dst.NPts} points entered"
    End Sub

    ''' <summary>Daily average, minimum or maximum of a time series, placed at Time on each day.</summary>
    Private Shared Sub ComputeDailyAvgMinMax(Src As LineItem, Dst As LineItem, ByRef Notes As String, Calc As enumAvgMinMax, Time As String)
        Dst.Clear()
        Dim tod As TimeSpan = CDate(Time).TimeOfDay
        Dim days = Enumerable.Range(0, Src.NPts).Select(Function(i) Src.Points(i)).Where(Function(p) p.X <> Double.MaxValue AndAlso p.Y <> Double.MaxValue).GroupBy(Function(p) Date.FromOADate(p.X).Date).OrderBy(Function(g) g.Key)
        For Each d In days
            Dim v As Double = If(Calc = enumAvgMinMax.Min, d.Min(Function(p) p.Y), If(Calc = enumAvgMinMax.Max, d.Max(Function(p) p.Y), d.Average(Function(p) p.Y)))
            Dst.AddPoint(d.Key.Add(tod).ToOADate, v)
        Next
        Notes = $"Daily {Calc} of {Src.Label.Text}: {Dst.NPts} days"
    End Sub

    Friend Structure structLoessCurve
        ''' <summary>Fraction of the points used in each local fit (0.01 to 1).</summary>
        Dim Bandwidth As Double
    End Structure

    ''' <summary>LOESS: at each X a straight line fitted to the nearest Bandwidth share of the points, weighted by the tricube of distance.</summary>
    Friend Shared Sub ComputeLoess(Curve As structLoessCurve, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Dst.Clear()
        Dim pts = Enumerable.Range(0, Src.NPts).Select(Function(i) Src.Points(i)).Where(Function(p) p.X <> Double.MaxValue AndAlso p.Y <> Double.MaxValue).OrderBy(Function(p) p.X).ToList
        Dim n As Integer = pts.Count
        If n < 3 Then Notes = "Too few points for a LOESS fit." : Return
        Dim k As Integer = Math.Max(3, Math.Min(n, CInt(Math.Ceiling(Curve.Bandwidth * n))))
        For Each p0 As PointPair In pts
            Dim x0 As Double = p0.X
            Dim near = pts.OrderBy(Function(p) Math.Abs(p.X - x0)).Take(k).ToList
            Dim h As Double = Math.Max(near.Max(Function(p) Math.Abs(p.X - x0)), Double.Epsilon)
            Dim sw, swx, swy, swxx, swxy As Double
            For Each p As PointPair In near
                Dim u As Double = Math.Abs(p.X - x0) / h
                Dim w As Double = If(u >= 1, 0, (1 - u ^ 3) ^ 3)
                sw += w : swx += w * p.X : swy += w * p.Y : swxx += w * p.X * p.X : swxy += w * p.X * p.Y
            Next
            Dim den As Double = sw * swxx - swx * swx
            Dim y As Double = If(sw = 0, p0.Y, If(Math.Abs(den) < 0.000000000001, swy / sw, ((swy * swxx - swx * swxy) + (sw * swxy - swx * swy) * x0) / den))
            Dst.AddPoint(x0, y)
        Next
        Notes = $"LOESS fit, span {Curve.Bandwidth} ({k} of {n} points)"
    End Sub

    Friend Structure structSineCurve
        ''' <summary>Period of the fitted cycle in days.</summary>
        Dim Period As Double
    End Structure

    ''' <summary>Sine curve Y = M + A sin(2 pi T / Period + C) fitted to a time series (WRDB.Data.modNLFit), drawn at each point's date.</summary>
    Friend Shared Sub ComputeSineCurve(Curve As structSineCurve, Src As LineItem, Dst As LineItem, ByRef Notes As String)
        Dst.Clear()
        Dim pts = Enumerable.Range(0, Src.NPts).Select(Function(i) Src.Points(i)).Where(Function(p) p.X <> Double.MaxValue AndAlso p.Y <> Double.MaxValue).OrderBy(Function(p) p.X).ToList
        If pts.Count < 4 Then Notes = "Too few points for a sine curve fit." : Return
        Dim x As Double() = pts.Select(Function(p) p.X).ToArray
        Dim cm, ca, cc, sd As Double
        Dim desc As String = ""
        If Not modNLFit.ComputeSineCurve(x, pts.Select(Function(p) p.Y).ToArray, cm, ca, cc, Curve.Period, sd, desc) Then Notes = "Unable to fit a sine curve." : Return
        For Each xi As Double In x
            Dst.AddPoint(xi, cm + ca * Math.Sin(2 * Math.PI / Curve.Period * xi + cc))
        Next
        Notes = desc
    End Sub

#End Region

End Class
