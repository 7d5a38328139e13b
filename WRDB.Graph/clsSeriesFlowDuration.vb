Imports System.Threading

''' <summary>
''' Flow (load) duration series: the values of a station and PCode sorted from largest to smallest
''' and plotted against the percent of time each is equalled or exceeded, rank/(n+1).
''' </summary>
Friend Class clsSeriesFlowDuration
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, enumGraphType.FlowDuration)
        SymbolType = enumSymbolType.None
        LineType = enumLineType.Solid
    End Sub

    Friend Overrides Sub GetDefaultLabel()
        Label = String.Format("{0} at {1} Duration", _PCode, _StationID)
        AutoLabel = True
    End Sub

    ''' <summary>Percent of time the value of the given rank (1 = largest) is equalled or exceeded: 100·rank/(n+1).</summary>
    Friend Shared Function ExceedancePercent(Rank As Integer, Count As Integer) As Double
        Return 100.0 * Rank / (Count + 1)
    End Function

    Friend Overrides Async Function GetData(ct As CancellationToken) As Task(Of Boolean)
        If IsCalc OrElse SuspendGetData OrElse Table Is Nothing Then Return False
        Await MyBase.GetData(ct)
        If _StationID = "" OrElse _PCode = "" Then Return False
        Dim dt As DataTable = Await GetResultsTable(ct)
        ZedCurve.Clear()
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return False
        Dim values As List(Of Double) = (From r As DataRow In dt.Rows Select CDbl(r(1))).OrderByDescending(Function(v) v).ToList
        For i As Integer = 0 To values.Count - 1
            ct.ThrowIfCancellationRequested()
            ZedCurve.AddPoint(ExceedancePercent(i + 1, values.Count), values(i))
        Next
        Dim pct = Function(p As Double) values(Math.Max(0, Math.Min(values.Count - 1, CInt(Math.Round(p / 100 * (values.Count + 1))) - 1)))
        StatsText = String.Format("Station: {0}\nPCode: {1}\nCount: {2}\nMin Value: {3:N3}\nMax Value: {4:N3}\nMean Value: {5:N3}\n10% Exceeded: {6:N3}\n50% Exceeded: {7:N3}\n90% Exceeded: {8:N3}",
                                  _StationID, _PCode, values.Count, values.Last, values.First, values.Average, pct(10), pct(50), pct(90))
        _NeedsReload = False
        Return True
    End Function
End Class
