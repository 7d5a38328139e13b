Imports WRDB.Data
Imports WRDB.Graph
Imports Xunit

''' <summary>The main window's Graphs menu (job 89): a graph of the selected data, drawn from the table's records.</summary>
Public Class GraphMenuTests

    <Fact>
    Public Sub TimeSeries_OfTheSelectedData_OpensWithItsPointsFromTheTable()
        Dim Days As Date() = {#1/2/2020 10:00#, #1/5/2020 8:30#, #1/9/2020 14:00#}
        Dim Values As Single() = {8.5F, 7.25F, 6.0F}
        MainWindow.Run("GraphMenu", Async Function(f As frmMain)
                                        Dim p As clsProject = modWRDB.Project
                                        Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
                                        Dim tbl As New clsWRDBTable(p, "Data1")
                                        For i As Integer = 0 To Days.Length - 1
                                            Assert.True(tbl.InsertRecord(New clsDataRecord("ST1", Days(i), "DO", Values(i))))
                                            Assert.True(tbl.InsertRecord(New clsDataRecord("ST2", Days(i), "TEMP", 20 + i)))
                                        Next
                                        tbl.EndTransaction(clsWRDBTable.enumEndTransaction.Commit)
                                        tbl.Close()
                                        ' The records belong to no user: the browser is told to show them all.
                                        MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                        Assert.True(Await f.OpenDataTableAsync("Data1", Nothing))
                                        Assert.True(Await f.SelectAll(True))

                                        ' Graphs > Time Series: the graph window opens on the selected data with Manage Series.
                                        ' The project has no support tables yet: the program is told to create them.
                                        MainWindow.AnswerMessage(DialogResult.OK)
                                        MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                        MainWindow.Click(f.mnuGraphTime)
                                        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSeries)() IsNot Nothing)
                                        Dim fs As frmSeries = MainWindow.OpenForm(Of frmSeries)()
                                        Await MainWindow.Until(Function() fs.lstStations.Items.Count = 2)
                                        fs.lstStations.SelectedIndex = 0
                                        Await MainWindow.Until(Function() fs.lstPCodes.Items.Contains("DO"))
                                        fs.lstPCodes.SelectedItem = "DO"
                                        fs.btnAddLeft.PerformClick()
                                        Dim g As frmGraph = MainWindow.OpenForm(Of frmGraph)()
                                        Await MainWindow.Until(Function() g.ActiveGraphTab.Series.Count = 1, 20)
                                        fs.Close()
                                        Dim tab As clsGraphTab = g.ActiveGraphTab
                                        Assert.Equal(enumGraphType.TimeSeries, tab.GraphType)
                                        Assert.True(tab.Zed.Visible, "the graph is not shown")
                                        Dim curve = tab.Series(0).ZedCurve
                                        Assert.Equal(Days.Select(Function(d) d.ToOADate).ToArray, Enumerable.Range(0, curve.NPts).Select(Function(i) curve.Points(i).X).ToArray)
                                        Assert.Equal(Values.Select(Function(v) CDbl(v)).ToArray, Enumerable.Range(0, curve.NPts).Select(Function(i) curve.Points(i).Y).ToArray)
                                        g.Close()
                                    End Function)
    End Sub

End Class
