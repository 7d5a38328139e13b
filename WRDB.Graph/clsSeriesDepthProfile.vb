' Builds a depth profile for one station and PCode. Rows come from the calibration's simulated
' data or from the table's results filtered by the date window and any extra criteria. Values are
' grouped by depth and averaged, and each average is added to the curve as an (average value,
' depth) point in ascending depth order. GetData clears the curve, then rebuilds it and the
' statistics text.
Imports System.Threading

''' <summary>
''' Depth profile series: the values of a station and PCode within the time window around DateTime,
''' plotted against depth (Y axis, downwards), averaged where several share a depth.
''' </summary>
Friend Class clsSeriesDepthProfile
    Inherits clsSeries

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, enumGraphType.Depth)
        SymbolType = enumSymbolType.Circle
        SymbolFill = True
    End Sub

    Friend Overrides Sub GetDefaultLabel()
        Label = String.Format("{0} at {1}", _PCode, _StationID)
        AutoLabel = True
    End Sub

    Friend Overrides Async Function GetData(ct As CancellationToken) As Task(Of Boolean)
        If IsCalc OrElse SuspendGetData OrElse Table Is Nothing Then Return False
        Await MyBase.GetData(ct)
        If _StationID = "" OrElse _PCode = "" Then Return False
        Dim d1, d2 As Date
        ' d1 and d2 bound the window passed to GetResultsAsync; the calibration branch ignores
        ' them.
        GetMinMaxDate(d1, d2)
        Dim dt As DataTable
        If Table.TableType = clsTable.enumTableType.Calibration Then
            dt = Await Table.Calibration.GetData(_StationID, _PCode, clsCalibration.enumDataType.Simulated, ct)
        Else
            Dim mc As clsMoreCriteria = If(MoreCriteria, New clsMoreCriteria)
            dt = Await Table.GetResultsAsync(_StationID, _PCode, d1, d2, mc.MinDepth, mc.MaxDepth, mc.MinWidth, mc.MaxWidth, mc.lstCCodes, mc.lstLCodes, mc.lstSCodes, mc.lstQCodes, ct)
        End If
        ZedCurve.Clear()
        ' The curve is already cleared, so a missing Depth_M column leaves an empty curve and the
        ' old statistics text.
        If dt Is Nothing OrElse Not dt.Columns.Contains("Depth_M") Then Return False
        ' Sorted keys make the first and last depth the minimum and maximum used in the
        ' statistics.
        Dim byDepth As New SortedDictionary(Of Double, List(Of Double))
        For Each r As DataRow In dt.Rows
            ct.ThrowIfCancellationRequested()
            If IsDBNull(r("Depth_M")) Then Continue For
            ' ^ That sample point is (6, 2.0).
            Dim d As Double = CDbl(r("Depth_M"))
            If Not byDepth.ContainsKey(d) Then byDepth.Add(d, New List(Of Double))
            ' The value is read from column 1 by position. For example, two rows at depth 2.0 with
            ' values 5 and 7 average to 6.
            byDepth(d).Add(CDbl(r(1)))
        Next
        For Each kv In byDepth
            ZedCurve.AddPoint(kv.Value.Average, kv.Key)
        Next
        Dim n As Integer = ZedCurve.NPts
        ' With no points, zeros are shown, because First, Min and Max on an empty collection would
        ' throw.
        StatsText = String.Format("Station: {0}\nPCode: {1}\nDate: {2}\nCount: {3}\nMin Depth: {4:N2}\nMax Depth: {5:N2}\nMin Value: {6:N3}\nMax Value: {7:N3}",
                                  _StationID, _PCode, _DateTime.ToString(WRDB.Data.modCommon.MyDateTimeFormat), n,
                                  If(n = 0, 0, byDepth.Keys.First), If(n = 0, 0, byDepth.Keys.Last),
                                  If(n = 0, 0, byDepth.Values.Min(Function(l) l.Average)), If(n = 0, 0, byDepth.Values.Max(Function(l) l.Average)))
        ' This is cleared even when no points were added, and False is then returned.
        _NeedsReload = False
        Return n > 0
    End Function
End Class
