Imports System.Threading
Imports Xunit
Imports ZedGraph
Imports WRDB.Data
Imports WRDB.Graph

''' <summary>A calibration dataset of two tables of the test project: its statistics report and its time series.</summary>
Public Class CalibrationJobTests

    <Fact>
    Public Sub CalibrationTable_ReportsStatisticsAndGraphsTheSimulatedSeries()
        GraphJobTests.RunWithProject(Async Function(Project)
                                         ' Measured: temperature at ST1 (10..13); simulated: temperature at ST2 (20..26), same days.
                                         Dim cal As New clsCalibration("Cal")
                                         cal.tblMeasured = GraphJobTests.OpenTable(Project)
                                         cal.tblSimulated = GraphJobTests.OpenTable(Project)
                                         Dim st As New clsStation("S")
                                         Dim p As New clsParameter("TEMP")
                                         p.lstStationsMeas.Add("ST1") : p.lstParametersMeas.Add("TEMP")
                                         p.lstStationsSim.Add("ST2") : p.lstParametersSim.Add("TEMP")
                                         st.dictParameters.Add("TEMP", p)
                                         Dim br As New clsBranch("B")
                                         br.dictStations.Add("S", st)
                                         cal.dictBranches.Add("B", br)

                                         ' Errors are 10, 11, 12 and 13: mean 11.5, RMS sqrt(133.5).
                                         Dim html As String = Await cal.CreateReport(New List(Of String) From {"S"}, New List(Of String) From {"TEMP"}, clsCalibration.enumReportStyle.Detailed, WRDB.Controls.clsHTMLBuilder.enumFontSize.Small, CancellationToken.None)
                                         Assert.Contains($"<td>{11.5:N3}</td>", html)
                                         Assert.Contains($"<td>{Math.Sqrt(133.5):N3}</td>", html)

                                         ' As a table, the dataset graphs its simulated series.
                                         Dim tbl As New clsTable("", False)
                                         Assert.True(tbl.CreateCalibrationTable(cal))
                                         Dim g As New clsGraph
                                         Assert.True(Await g.ShowTable(tbl, enumGraphType.TimeSeries, True))
                                         Assert.True(Await g.AddSeries("S", "TEMP", True, True, ""))
                                         Dim curve As LineItem = GraphForm.ActiveGraphTab.Series(0).ZedCurve
                                         Assert.Equal({20.0, 22.0, 24.0, 26.0}, Enumerable.Range(0, curve.NPts).Select(Function(i) curve.Points(i).Y).ToArray)
                                     End Function)
    End Sub

    ''' <summary>EFDC longitudinal profiles: each cell I of profile J takes the simulated station at (I, J) only; ALL takes every J.</summary>
    <Fact>
    Public Sub EfdcProfile_MapsEachCellToItsOwnStation()
        Dim Shown As New List(Of String)
        GraphJobTests.RunWithProject(Function(Project)
                                         Dim frm As New frmCalibration(New clsCalibration("Cal"))
                                         frm.Show()
                                         For n As Integer = 1 To 3
                                             frm.cboEFDCMinI.Items.Add(n)
                                             frm.cboEFDCMinJ.Items.Add(n)
                                         Next
                                         frm.cboEFDCMinJ.Items.Add(4)
                                         ' (1, 2) sits where (2, 1) would be with I and J swapped; (3, 1) is on the profile; J=4 is past the last I.
                                         frm.chkStationsSim.Items.AddRange({"I=  1 J=  2", "I=  3 J=  1", "I=  2 J=  4"})
                                         frm.txtEfdcIndices.Text = "ALL"
                                         frm.txtEfdcParmList.Text = "DO"
                                         GetType(frmCalibration).GetMethod("btnEfdcBuildBranches_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
                                         Dim br As clsBranch = frm.Calibration.dictBranches("Longitudinal Profile (J=1)")
                                         Assert.Equal({"I=3, J=1"}, br.dictStations.Keys.ToArray)
                                         Assert.Equal({"I=  3 J=  1"}, br.dictStations("I=3, J=1").dictParameters("DO").lstStationsSim.ToArray)
                                         Assert.Equal({"I=2, J=4"}, frm.Calibration.dictBranches("Longitudinal Profile (J=4)").dictStations.Keys.ToArray)
                                         frm.Close()
                                         Return Task.CompletedTask
                                     End Function, Shown)
        ' (the note that the branches were made)
        Assert.Single(Shown)
    End Sub

    ''' <summary>A new dataset with a branch opens; renaming an aggregate station, or a parameter, to a name in use warns (a WRDB Warning message box) and keeps both.</summary>
    <Fact>
    Public Sub RenameToANameInUse_WarnsAndKeepsBoth()
        Dim Shown As New List(Of String)
        Dim br As New clsBranch("B")
        GraphJobTests.RunWithProject(Function(Project)
                                         For Each sta In {"S1", "S2"}
                                             br.dictStations.Add(sta, New clsStation(sta))
                                             br.dictStations(sta).dictParameters.Add("DO", New clsParameter("DO"))
                                             br.dictStations(sta).dictParameters.Add("TEMP", New clsParameter("TEMP"))
                                         Next
                                         Dim cal As New clsCalibration("Cal")
                                         cal.dictBranches.Add("B", br)
                                         Dim frm As New frmCalibration(cal)
                                         frm.Show()
                                         frm.lstParmsAgg.Text = "DO"
                                         ' The Rename prompts (input boxes) are answered S2, then TEMP.
                                         Dim answers As New Queue(Of String)({"S2", "TEMP"})
                                         Dim tmr As New System.Windows.Forms.Timer With {.Interval = 10, .Enabled = True}
                                         AddHandler tmr.Tick, Sub()
                                                                  For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType Is GetType(Form) AndAlso x.Modal AndAlso x.DialogResult = DialogResult.None).ToList
                                                                      d.Controls.OfType(Of TextBox).Single.Text = answers.Dequeue
                                                                      d.DialogResult = DialogResult.OK
                                                                  Next
                                                              End Sub
                                         For Each m In {"RenameStation", "RenameParm"}
                                             Application.DoEvents()    ' the dialog watch's overdue tick runs first, so it leaves the input box to tmr
                                             GetType(frmCalibration).GetMethod(m, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, Nothing)
                                         Next
                                         tmr.Dispose()
                                         frm.Close()
                                         Return Task.CompletedTask
                                     End Function, Shown)
        Assert.Equal({"S1", "S2"}, br.dictStations.Keys.ToArray)
        Assert.Equal({"DO", "TEMP"}, br.dictStations("S1").dictParameters.Keys.ToArray)
        ' Only the two warnings: the new dataset's branch opens with no error from its unset dates.
        Assert.Equal(2, Shown.Where(Function(m) m.Contains("WRDB Warning")).Count)
        Assert.Equal(2, Shown.Count)
    End Sub

End Class
