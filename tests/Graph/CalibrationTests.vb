' Checks clsCalibration.CalcStats on small in-memory series. Series builds each one as a
' Date_Time/Result table, with dates given as day offsets from 1 Jan 2020.
Imports Xunit
Imports WRDB.Graph

Public Class CalibrationTests

    ''' <summary>
    ''' Each tuple becomes one row. For example, (4, 18.0) gives 5 Jan 2020 with Result 18.
    ''' </summary>
    Private Shared Function Series(ParamArray pts() As (d As Integer, v As Double)) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Date_Time", GetType(Date))
        dt.Columns.Add("Result", GetType(Double))
        For Each p In pts
            dt.Rows.Add(#1/1/2020#.AddDays(p.d), p.v)
        Next
        Return dt
    End Function

    <Fact>
    Public Sub CalcStats_PairsMeasuredWithInterpolatedSimulated()
        Dim cal As New clsCalibration("Test")
        ' Simulated 10 on day 0 and 20 on day 4: measured on day 1 pairs with 12.5.
        Dim meas = Series((0, 10.0), (1, 14.5), (4, 18.0), (9, 5.0))
        Dim sim = Series((0, 10.0), (4, 20.0))
        ' Each measured date inside the simulated record pairs with the simulated value
        ' interpolated in time. Day 1 is a quarter of the way from day 0 to day 4, so it pairs
        ' with 10 + 0.25 × 10 = 12.5.
        Dim r = cal.CalcStats(meas, sim)
        Assert.Equal(3, r.ErrorStats.Count)                 ' day 9 is after the simulated record
        Assert.Equal(12.5, r.errordata(1).Item3, 9)
        ' The errors are simulated minus measured: 10−10=0, 12.5−14.5=−2 and 20−18=2. They sum to
        ' zero, and their squares sum to 8.
        Assert.Equal((0 - 2.0 + 2.0) / 3, r.ErrorStats.MeanError, 9)
        Assert.Equal(4.0 / 3, r.ErrorStats.MeanAbsError, 9)
        Assert.Equal(Math.Sqrt(8.0 / 3), r.ErrorStats.RMSError, 9)
        Assert.Equal(3, r.statsArray(0).Count)
        ' statsArray(0) holds the paired measured values only: (10 + 14.5 + 18) / 3.
        Assert.Equal(14.166666666666666, r.statsArray(0).Mean, 9)
    End Sub

    <Fact>
    Public Sub CalcStats_PerfectModelHasNashSutcliffeOne()
        Dim cal As New clsCalibration("Test")
        Dim d = Series((0, 1.0), (1, 3.0), (2, 2.0), (3, 6.0))
        Dim r = cal.CalcStats(d, d.Copy)
        Assert.Equal(1.0, r.ErrorStats.NashSutcliffe, 9)
        Assert.Equal(1.0, r.ErrorStats.RSquared, 9)
        Assert.Equal(0.0, r.ErrorStats.RMSError, 9)
    End Sub

    <Fact>
    Public Sub CalcStats_NoOverlapGivesNoPairs()
        Dim cal As New clsCalibration("Test")
        ' The only measured date, day 10, lies after the simulated record ends on day 1.
        Dim r = cal.CalcStats(Series((10, 1.0)), Series((0, 1.0), (1, 2.0)))
        Assert.Equal(0, r.ErrorStats.Count)
        Assert.Equal(0, r.statsArray(0).Count)
    End Sub

End Class
