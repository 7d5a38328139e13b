Imports System.ComponentModel
Imports System.Threading

''' <summary>
''' Histogram series: the values of a station and PCode counted in NumIntervals equal bins and
''' drawn as bars of percent of values.
''' </summary>
Friend Class clsSeriesHistogram
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, enumGraphType.Histogram)
        LineType = enumLineType.Solid
    End Sub

    <DisplayName("9. Number of Intervals"), Category("(Data)"), Description("Number of equal intervals (bins) the values are counted in")>
    Public Property NumIntervals As Integer
        Get
            Return _NumIntervals
        End Get
        Set(value As Integer)
            _NumIntervals = Math.Max(1, value)
            _NeedsReload = True
        End Set
    End Property
    Private _NumIntervals As Integer = 8

    Friend Overrides Sub GetDefaultLabel()
        Label = String.Format("{0} at {1} Histogram", _PCode, _StationID)
        AutoLabel = True
    End Sub

    ''' <summary>Percent of Values in each of NumBins equal intervals from the minimum to the maximum.</summary>
    Friend Shared Function Bins(Values As IList(Of Double), NumBins As Integer, ByRef BinMin As Double, ByRef BinWidth As Double) As Double()
        Dim pct(NumBins - 1) As Double
        If Values.Count = 0 Then Return pct
        BinMin = Values.Min
        BinWidth = (Values.Max - BinMin) / NumBins
        If BinWidth = 0 Then BinWidth = 1
        For Each v As Double In Values
            Dim i As Integer = Math.Min(NumBins - 1, CInt(Math.Floor((v - BinMin) / BinWidth)))
            pct(i) += 100.0 / Values.Count
        Next
        Return pct
    End Function

    Friend Overrides Async Function GetData(ct As CancellationToken) As Task(Of Boolean)
        If IsCalc OrElse SuspendGetData OrElse Table Is Nothing Then Return False
        Await MyBase.GetData(ct)
        If _StationID = "" OrElse _PCode = "" Then Return False
        Dim dt As DataTable = Await GetResultsTable(ct)
        ZedCurve.Clear()
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return False
        Dim values As New List(Of Double)
        For Each r As DataRow In dt.Rows
            values.Add(CDbl(r(1)))
        Next
        Dim x0 As Double, w As Double
        Dim pct() As Double = Bins(values, _NumIntervals, x0, w)
        ' Each bar is traced up from zero and back down so neighbouring bars do not join at the top.
        For i As Integer = 0 To pct.Length - 1
            ct.ThrowIfCancellationRequested()
            ZedCurve.AddPoint(x0 + i * w, 0)
            ZedCurve.AddPoint(x0 + i * w, pct(i))
            ZedCurve.AddPoint(x0 + (i + 1) * w, pct(i))
            ZedCurve.AddPoint(x0 + (i + 1) * w, 0)
        Next
        StatsText = String.Format("Station: {0}\nPCode: {1}\nCount: {2}\nIntervals: {3}\nInterval Width: {4:N3}\nMin Value: {5:N3}\nMax Value: {6:N3}\nMean Value: {7:N3}",
                                  _StationID, _PCode, values.Count, _NumIntervals, w, values.Min, values.Max, values.Average)
        _NeedsReload = False
        Return True
    End Function
End Class
