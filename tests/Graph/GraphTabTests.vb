' Tests that clsGraphTab drives the ZedGraphControl it is given. A series added to a tab ends up
' in the pane's curve list and sets the zoom. Each graph type sets up the pane's axes in its own
' way. Each test disposes its control through Using.
Imports Xunit
Imports ZedGraph
Imports WRDB.Graph

Public Class GraphTabTests

    <Fact>
    Public Sub PastedSeries_IsDrawnAndZoomedToItsPoints()
        ' The fixed size gives GetImage a known width, and the 400 here must match the width
        ' asserted below.
        Using z As New ZedGraphControl With {.Size = New Size(400, 300)}
            Dim tab As New clsGraphTab(z)
            tab.GraphType = enumGraphType.Scatter
            Dim curve As New LineItem("Pasted", New Double() {1, 2, 3}, New Double() {10, 40, 20}, Color.Blue, SymbolType.Circle, 1)
            tab.AddSeries(curve, "Num Pts = 3")
            tab.ZoomExtents(Nothing, Nothing)
            Assert.Single(tab.Series)
            ' A series added as a ready-made curve, rather than read from a table, reports IsCalc.
            Assert.True(tab.Series(0).IsCalc)
            Assert.Contains(curve, z.GraphPane.CurveList)
            ' The Y data run from 10 to 40, so after ZoomExtents the scale must cover at least
            ' that range; the check allows for any padding beyond it.
            Assert.True(z.GraphPane.YAxis.Scale.Max >= 40 AndAlso z.GraphPane.YAxis.Scale.Min <= 10)
            Using bmp As Image = z.GraphPane.GetImage()
                Assert.Equal(400, bmp.Width)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub GraphType_SetsTheAxesOfEachJob()
        Using z As New ZedGraphControl
            Dim tab As New clsGraphTab(z)
            tab.GraphType = enumGraphType.TimeSeries
            Assert.Equal(AxisType.Date, z.GraphPane.XAxis.Type)
            tab.GraphType = enumGraphType.Depth
            Assert.True(z.GraphPane.YAxis.Scale.IsReverse)
            ' ProfileXPlot is set before GraphType so that the Profile axes are built with River
            ' Mile, which gives a reversed X axis with that title.
            tab.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile
            tab.GraphType = enumGraphType.Profile
            Assert.True(z.GraphPane.XAxis.Scale.IsReverse)
            Assert.Equal("River Mile", z.GraphPane.XAxis.Title.Text)
            tab.GraphType = enumGraphType.FlowDuration
            Assert.Equal(AxisType.Log, z.GraphPane.YAxis.Type)
        End Using
    End Sub

End Class
