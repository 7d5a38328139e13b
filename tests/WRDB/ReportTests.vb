Imports WRDB.Data
Imports Xunit

' The Reports menu's jobs from the main window, on the records selected from a Working table.
Public Class ReportTests

    ''' <summary>Data1 opened and all its records selected (Select > Use All Data).</summary>
    Friend Shared Async Function SelectAllData(f As frmMain) As Task
        Await SelectTests.OpenDataTable(f)
        MainWindow.AnswerMessage(DialogResult.OK)
        MainWindow.Click(f.mnuSelectAll)
        Assert.Equal(6, Await SelectTests.SelectedRows())
    End Function

    ''' <summary>The Confirm Selection question that a report asks first is answered "Continue".</summary>
    Friend Shared Sub ContinueWithSelection()
        MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) DirectCast(d.Controls.Find("btn1", True)(0), Button).PerformClick())
    End Sub

    ''' <summary>Reports > Summarize by > Station & Parameter: one line a station and parameter, with its count, dates and results.</summary>
    <Fact>
    Public Sub SummaryByStationAndParameter_ShowsEachGroupsCountAndResults()
        MainWindow.Run("RptSum", Async Function(f As frmMain)
                                     Await SelectAllData(f)
                                     ContinueWithSelection()
                                     MainWindow.Click(f.mnuRptStaPCode)
                                     Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmReport)() IsNot Nothing)
                                     Dim rpt = MainWindow.OpenForm(Of frmReport)()
                                     Assert.Equal("Summary by Station and Parameter", rpt.Text)
                                     Dim Rows = rpt.dgBrowser.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
                                                Select(Function(r) String.Join(" ", From c In {"Station_ID", "PCode", "Num", "Min_Result", "Max_Result"} Select CStr(r.Cells(c).Value))).ToList
                                     Assert.Equal({"S1 00010 1 12 12", "S1 00300 2 7.5 8.1", "S2 00010 2 15.5 18", "S2 00300 1 6 6"}, Rows)
                                 End Function)
    End Sub


    ''' <summary>Save > Saved Views > Create: a view of the selection saved in the database, listed under Saved Views, opens in the table viewer.</summary>
    <Fact>
    Public Sub SavedView_CreatedFromTheSelection_IsListedAndOpens()
        MainWindow.Run("RptView", Async Function(f As frmMain)
                                      Await SelectAllData(f)
                                      Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Criteria))    ' the view reads the criteria
                                      Await f.OpenDataTableAsync("Data1", Nothing)
                                      MainWindow.AnswerInputBox("Create Saved View", "DemoView")
                                      MainWindow.AnswerInputBox("Save View", "All records of Data1")
                                      MainWindow.Click(f.mnuViewCreate)
                                      Await MainWindow.Until(Function() modWRDB.Project.DB.GetViewList().Any(Function(n) n.Equals(clsProject.DataPrefix & "DemoView", StringComparison.OrdinalIgnoreCase)))
                                      f.mnuSaveView.ShowDropDown()
                                      Dim item = f.mnuSaveView.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text.Equals("DemoView", StringComparison.OrdinalIgnoreCase))
                                      f.mnuSaveView.HideDropDown()
                                      ' the viewer is a dialog: its rows are counted as it shows, then it is closed
                                      Dim Rows As Integer = -1
                                      MainWindow.Answer(Of WRDB.Controls.frmTableViewer)(Sub(v)
                                                                                             Rows = CType(v.dgTable.DataSource, DataTable).Rows.Count
                                                                                             v.Close()
                                                                                         End Sub)
                                      MainWindow.Click(item)
                                      Await MainWindow.Until(Function() Rows <> -1)
                                      Assert.Equal(6, Rows)
                                  End Function)
    End Sub

    ''' <summary>Limits and criteria of the two PCodes of Data1 (00010 above 16 and 00300 below 7 are excursions; 18 is above the lab limit).</summary>
    Friend Shared Sub AddPCodeLimits()
        With modWRDB.Project
            .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode, Anal_Name, Min_Limit, Max_Limit, Min_Criteria, Max_Criteria) VALUES ('00010', 'Temperature', 0, 17, 0, 16)")
            .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode, Anal_Name, Min_Limit, Max_Limit, Min_Criteria, Max_Criteria) VALUES ('00300', 'Dissolved Oxygen', 6.5, 20, 7, 20)")
        End With
    End Sub

    ''' <summary>The rows of the report window that opens, as lines of the named columns.</summary>
    Friend Shared Async Function ReportRows(ParamArray Cols() As String) As Task(Of List(Of String))
        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmReport)() IsNot Nothing)
        Dim rpt = MainWindow.OpenForm(Of frmReport)()
        Return rpt.dgBrowser.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
               Select(Function(r) String.Join(" ", From c In Cols Select CStr(r.Cells(c).Value))).ToList
    End Function

    ''' <summary>
    ''' Reports > Screen by: Lab Test Limits lists the results outside their PCode's limits, Water Quality Criteria counts each
    ''' station's excursions, Statistical Outliers lists the results outside their station and parameter's outlier fences.
    ''' </summary>
    <Fact>
    Public Sub ScreenReports_ListTheValuesOutsideTheirLimits()
        MainWindow.Run("RptScreen", Async Function(f As frmMain)
                                        Await SelectAllData(f)
                                        AddPCodeLimits()
                                        ContinueWithSelection()
                                        MainWindow.Click(f.mnuRptScreenLab)
                                        Assert.Equal({"S2 00010 18", "S2 00300 6"}, Await ReportRows("Station_ID", "PCode", "Result"))
                                        MainWindow.OpenForm(Of frmReport)().Close()
                                        ContinueWithSelection()
                                        MainWindow.Answer(Of frmScreen)(Sub(d) d.OK_Button.PerformClick())
                                        MainWindow.Click(f.mnuRptScreenCrit)
                                        Assert.Equal({"S1 3 0", "S2 3 2"}, Await ReportRows("Station_ID", "Num", "Num_Exceed"))
                                        MainWindow.OpenForm(Of frmReport)().Close()
                                        ' fifteen results of S3 near 10 and one of 100
                                        With modWRDB.Project
                                            For d As Integer = 1 To 15
                                                .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Result) VALUES ('S3', '2020-01-{d:00} 09:00:00', '00010', {If(d = 7, 100, 9.5 + (d Mod 5) * 0.3)})")
                                            Next
                                        End With
                                        ContinueWithSelection()
                                        MainWindow.Click(f.mnuRptScreenOutliers)
                                        Assert.Equal({"S3 00010 100"}, Await ReportRows("Station_ID", "PCode", "Result"))
                                        Dim Fences = (Await ReportRows("Lower_Fence", "Upper_Fence")).Single.Split(" "c).Select(Function(x) CDbl(x)).ToArray
                                        Assert.True(Fences(0) < 9.5 AndAlso Fences(1) > 10.7 AndAlso Fences(1) < 100, String.Join(" ", Fences))
                                    End Function)
    End Sub

    ''' <summary>Summarize by > Comparative Statistics: the selection's two Station/PCode sets compared in an HTML report, opened as the program opens its other HTML reports.</summary>
    <Fact>
    Public Sub ComparativeStatistics_ComparesTheSelectedTwoSets()
        MainWindow.Run("RptComp", Async Function(f As frmMain)
                                      Await SelectAllData(f)
                                      AddPCodeLimits()
                                      ContinueWithSelection()
                                      MainWindow.AnswerMessage(DialogResult.OK)
                                      MainWindow.Click(f.mnuRptCompStats)
                                      Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("two data sets")))
                                      ' S1's temperatures and oxygen, four results each
                                      With modWRDB.Project
                                          .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName("Data1")} WHERE Station_ID='S2'")
                                          For Each r In {("00010", 11.0), ("00010", 13.0), ("00010", 12.5), ("00300", 7.9), ("00300", 8.4)}
                                              .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Result) VALUES ('S1', '2020-04-{CInt(r.Item2):00} 09:00:00', '{r.Item1}', {r.Item2})")
                                          Next
                                      End With
                                      ContinueWithSelection()
                                      MainWindow.Click(f.mnuRptCompStats)
                                      Await MainWindow.Until(Function() MainWindow.Opened().Length > 0)
                                      Dim Html As String = IO.File.ReadAllText(MainWindow.Opened().Single)
                                      Assert.Contains("Location ID=S1; PCode=00010", Html)
                                      Assert.Contains("Location ID=S1; PCode=00300", Html)
                                      Assert.Contains("PASS: MEANS ARE DIFFERENT", Html)
                                  End Function)
    End Sub

End Class
