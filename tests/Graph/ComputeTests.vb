' Checks that frmSeries' fitting routines fill the destination curve from the source curve's
' points. The normal probability fit is checked at the middle probability, and the linear scatter
' fit at its ends.
Imports Xunit
Imports ZedGraph
Imports WRDB.Graph

Public Class ComputeTests

    <Fact>
    Public Sub NormalFit_PassesThroughTheMeanAtFiftyPercent()
        Dim src As New LineItem("s", New Double() {0.25, 0.5, 0.75}, New Double() {2, 4, 6}, Color.Blue, SymbolType.Circle, 1)
        Dim dst As New LineItem("fit", New PointPairList, Color.Red, SymbolType.None, 1)
        Dim notes As String = ""
        ' The Y values 2, 4 and 6 have mean 4. A normal fit reaches its mean at probability 0.5,
        ' the middle point.
        frmSeries.ComputeProbFit(enumProbFit.Normal, enumProbOption.LessThan_Incr, src, dst, notes)
        Assert.Equal(3, dst.NPts)
        Assert.Equal(4.0, dst.Points(1).Y, 6)
        Assert.True(dst.Points(0).Y < 4 AndAlso dst.Points(2).Y > 4)
    End Sub

    <Fact>
    Public Sub LinearScatterFit_RecoversTheLine()
        Dim src As New LineItem("s", New Double() {1, 2, 3, 4}, New Double() {3, 5, 7, 9}, Color.Blue, SymbolType.Circle, 1)
        Dim dst As New LineItem("fit", New PointPairList, Color.Red, SymbolType.None, 1)
        Dim notes As String = ""
        ' The points lie on y = 2x + 1, so the fit gives 3 at x = 1 and 9 at x = 4.
        frmSeries.ComputeScatterFit(WRDB.Data.modProbability.enumCurveFit.Linear, src, dst, notes)
        Assert.Equal(3.0, dst.Points(0).Y, 6)
        Assert.Equal(9.0, dst.Points(dst.NPts - 1).Y, 6)
    End Sub

End Class
