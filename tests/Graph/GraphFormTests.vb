Imports Xunit
Imports WRDB.Data
Imports WRDB.Graph

''' <summary>The graph window's forms open on a graph of a project table (under Xvfb).</summary>
Public Class GraphFormTests

    <Fact>
    Public Sub Forms_OpenOnAGraphOfAProjectTable()
        GraphJobTests.RunWithProject(Async Function(Project)
                             Dim g As New clsGraph
                             Assert.True(Await g.ShowTable(GraphJobTests.OpenTable(Project), enumGraphType.TimeSeries, True))
                             ' A second table, so the calibration forms have a measured and a simulated one.
                             OpenTables.Add(GraphJobTests.OpenTable(Project))

                             ' Manage Series lists the open tables and the stations and PCodes of the selected one.
                             ' (Opened before any series is added: with rows in its grid, WRDB.Controls' DGVEditor
                             ' sets the current cell from its own SelectionChanged, which recurses under Mono.)
                             GraphForm.ManageSeries(False)
                             Application.DoEvents()
                             Dim fs As frmSeries = GraphForm.OwnedForms.OfType(Of frmSeries).Single
                             Assert.Equal(2, fs.lstFiles.Items.Count)
                             GraphJobTests.PumpUntil(Function() fs.lstPCodes.Items.Count >= 2)
                             Assert.Equal({"ST1 - Upper", "ST2 - Lower", "ST3"}, fs.lstStations.Items.Cast(Of String).ToArray)
                             Assert.Equal({"DO", "TEMP"}, fs.lstPCodes.Items.Cast(Of String).ToArray)
                             Assert.True(FormsOpenTests.KeysShown(fs) = "", FormsOpenTests.KeysShown(fs))
                             fs.Close()
                             Assert.True(Await g.AddSeries("ST1", "DO", True, True, ""))
                             Assert.True(FormsOpenTests.KeysShown(GraphForm) = "", FormsOpenTests.KeysShown(GraphForm))

                             ' The data table shows the series' points.
                             Dim ft As New frmTable
                             ft.SetGraphTab(GraphForm.ActiveGraphTab)
                             ft.Show(GraphForm)
                             Assert.Equal(4, CType(ft.dgTable.DataSource, DataTable).Rows.Count)

                             Dim cal As New frmCalibration(New clsCalibration("Cal"))
                             cal.Show(GraphForm)
                             Assert.Equal(2, cal.cboTableMeas.Items.Count)

                             For Each f As Form In {New frmLayout With {.DefaultLayoutName = GraphForm.ActiveLayoutName}, New frmImage, New frmStats, New frmOptions, New frmAbout, New frmClose, New frmSelectDate,
                                                    New frmSelectStaPCode, New frmCalibrationMgr, New frmCalibrationRpt, New frmSelect2Series, New frmCalcAvgMinMax,
                                                    New frmSaveDefaults, New frmSeriesCriteria, New frmVerifyTables, New frmInputBox}
                                 f.Show(GraphForm)
                                 Application.DoEvents()
                                 Assert.True(f.Visible, f.GetType.Name)
                                 Assert.True(FormsOpenTests.KeysShown(f) = "", f.GetType.Name & FormsOpenTests.KeysShown(f))
                                 f.Close()
                             Next
                             For Each f As Form In {ft, cal}
                                 Assert.True(FormsOpenTests.KeysShown(f) = "", f.GetType.Name & FormsOpenTests.KeysShown(f))
                                 f.Close()
                             Next
                                     End Function)
    End Sub

    <Fact>
    Public Sub SeriesFilters_TakeAnOpenBracket()
        GraphJobTests.RunWithProject(Async Function(Project)
                             Dim g As New clsGraph
                             Assert.True(Await g.ShowTable(GraphJobTests.OpenTable(Project), enumGraphType.TimeSeries, True))
                             GraphForm.ManageSeries(False)
                             Application.DoEvents()
                             Dim fs As frmSeries = GraphForm.OwnedForms.OfType(Of frmSeries).Single
                             GraphJobTests.PumpUntil(Function() fs.lstPCodes.Items.Count >= 2)
                             ' An unmatched "[" is no Like pattern; the filters take it as plain text, which no PCode or
                             ' station holds.
                             fs.txtPCodes.Text = "["
                             GraphJobTests.PumpUntil(Function() fs.btnAddLeft.Enabled)
                             Assert.Equal(0, fs.lstPCodes.Items.Count)
                             fs.txtStations.Text = "["
                             GraphJobTests.PumpUntil(Function() fs.lstStations.Tag Is Nothing AndAlso fs.btnAddLeft.Enabled)
                             Assert.Equal(0, fs.lstStations.Items.Count)
                             fs.Close()
                                     End Function)
    End Sub

End Class
