' Drives the main window's report menu items end to end, each test inside MainWindow.Run with its
' own name, and checks what each report shows. The usual path is SelectAllData to open Data1 and
' select its six records, then the answer for each dialog the report raises, then the menu click,
' then ReportRows or the files in MainWindow.Opened() for the output. Every answer is set up
' before the click that shows its dialog, and ContinueWithSelection is repeated before each report
' run. Some tests write to the project database between runs, such as PCode limits, extra or
' deleted records, or HUC values, so that the next report works on the changed data.
Imports WRDB.Data
Imports Xunit

' The Reports menu's jobs from the main window, on the records selected from a Working table.
Public Class ReportTests

    ''' <summary>Data1 opened and all its records selected (Select > Use All Data).</summary>
    Friend Shared Async Function SelectAllData(f As frmMain) As Task
        ' The OK answer is queued before the Use All Data click so that the message box the
        ' command shows is answered.
        Await SelectTests.OpenDataTable(f)
        MainWindow.AnswerMessage(DialogResult.OK)
        MainWindow.Click(f.mnuSelectAll)
        ' Every expected line in this class is built on these six records: S1 with one 00010
        ' result (12) and two 00300 results (7.5, 8.1), and S2 with two 00010 results (15.5, 18)
        ' and one 00300 result (6).
        Assert.Equal(6, Await SelectTests.SelectedRows())
    End Function

    ''' <summary>The Confirm Selection question that a report asks first is answered "Continue".</summary>
    Friend Shared Sub ContinueWithSelection()
        ' Find searches the whole control tree of the dialog, and the first match named btn1 is
        ' clicked. Each report run asks this question again, which is why the tests call this
        ' before every click, including each pass of a loop.
        MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) DirectCast(d.Controls.Find("btn1", True)(0), Button).PerformClick())
    End Sub

    ''' <summary>Reports > Summarize by > Station & Parameter: one line a station and parameter, with its count, dates and results.</summary>
    <Fact>
    Public Sub SummaryByStationAndParameter_ShowsEachGroupsCountAndResults()
        ' Each test gives Run its own name and does its work in the async function that receives
        ' the main form.
        MainWindow.Run("RptSum", Async Function(f As frmMain)
                                     Await SelectAllData(f)
                                     ContinueWithSelection()
                                     MainWindow.Click(f.mnuRptStaPCode)
                                     ' The report window appears some time after the click, so the
                                     ' test waits for it before reading its grid.
                                     Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmReport)() IsNot Nothing)
                                     Dim rpt = MainWindow.OpenForm(Of frmReport)()
                                     Assert.Equal("Summary by Station and Parameter", rpt.Text)
                                     ' Builds one space-joined line per grid row from the named
                                     ' cells and skips the grid's placeholder new row. These
                                     ' columns all hold values here; ReportRows is the variant
                                     ' that turns DBNull into an empty field.
                                     Dim Rows = rpt.dgBrowser.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
                                                Select(Function(r) String.Join(" ", From c In {"Station_ID", "PCode", "Num", "Min_Result", "Max_Result"} Select CStr(r.Cells(c).Value))).ToList
                                     ' For example, S1 00300 has the two results 7.5 and 8.1, so
                                     ' its line is Num 2, Min 7.5, Max 8.1. A group with a single
                                     ' result shows the same value as both Min and Max.
                                     Assert.Equal({"S1 00010 1 12 12", "S1 00300 2 7.5 8.1", "S2 00010 2 15.5 18", "S2 00300 1 6 6"}, Rows)
                                 End Function)
    End Sub


    ''' <summary>Save > Saved Views > Create: a view of the selection saved in the database, listed under Saved Views, opens in the table viewer.</summary>
    <Fact>
    Public Sub SavedView_CreatedFromTheSelection_IsListedAndOpens()
        MainWindow.Run("RptView", Async Function(f As frmMain)
                                      Await SelectAllData(f)
                                      ' The assertion stops the test here if the table can't be
                                      ' created, rather than at the later view step.
                                      Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Criteria))    ' the view reads the criteria
                                      Await f.OpenDataTableAsync("Data1", Nothing)
                                      ' The two input boxes are queued in the order the Create
                                      ' command asks them: first the view's name, then its
                                      ' description.
                                      MainWindow.AnswerInputBox("Create Saved View", "DemoView")
                                      MainWindow.AnswerInputBox("Save View", "All records of Data1")
                                      MainWindow.Click(f.mnuViewCreate)
                                      ' The view is found in the database under
                                      ' clsProject.DataPrefix followed by the name, compared
                                      ' without regard to case, and waiting for it shows the
                                      ' create step has finished.
                                      Await MainWindow.Until(Function() modWRDB.Project.DB.GetViewList().Any(Function(n) n.Equals(clsProject.DataPrefix & "DemoView", StringComparison.OrdinalIgnoreCase)))
                                      ' The Saved Views items are read while the drop-down is
                                      ' open, and the drop-down is then hidden again before the
                                      ' item is clicked.
                                      f.mnuSaveView.ShowDropDown()
                                      ' Single requires exactly one DemoView entry, so a missing
                                      ' entry or a duplicate both fail here.
                                      Dim item = f.mnuSaveView.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text.Equals("DemoView", StringComparison.OrdinalIgnoreCase))
                                      f.mnuSaveView.HideDropDown()
                                      ' the viewer is a dialog: its rows are counted as it shows, then it is closed
                                      Dim Rows As Integer = -1
                                      ' Rows stays -1 until this handler runs, and the wait below
                                      ' relies on that marker. The count comes from the bound
                                      ' DataTable and not from the grid rows, so the grid's
                                      ' new-row placeholder is never counted.
                                      MainWindow.Answer(Of WRDB.Controls.frmTableViewer)(Sub(v)
                                                                                             Rows = CType(v.dgTable.DataSource, DataTable).Rows.Count
                                                                                             v.Close()
                                                                                         End Sub)
                                      ' Clicking the saved view opens the viewer dialog, and the
                                      ' handler set up above runs once the viewer is shown.
                                      MainWindow.Click(item)
                                      Await MainWindow.Until(Function() Rows <> -1)
                                      ' Six is every record of Data1, the same count SelectAllData
                                      ' checked.
                                      Assert.Equal(6, Rows)
                                  End Function)
    End Sub

    ''' <summary>Limits and criteria of the two PCodes of Data1 (00010 above 16 and 00300 below 7 are excursions; 18 is above the lab limit).</summary>
    Friend Shared Sub AddPCodeLimits()
        ' Worked against Data1: S2's 00300 result 6 is below both Min_Limit 6.5 and Min_Criteria
        ' 7, and S2's 15.5 temperature stays under both 16 and 17. Each call inserts these two
        ' rows again, so a test calls it once.
        With modWRDB.Project
            .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode, Anal_Name, Min_Limit, Max_Limit, Min_Criteria, Max_Criteria) VALUES ('00010', 'Temperature', 0, 17, 0, 16)")
            .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode, Anal_Name, Min_Limit, Max_Limit, Min_Criteria, Max_Criteria) VALUES ('00300', 'Dissolved Oxygen', 6.5, 20, 7, 20)")
        End With
    End Sub

    ''' <summary>The rows of the report window that opens, as lines of the named columns.</summary>
    Friend Shared Async Function ReportRows(ParamArray Cols() As String) As Task(Of List(Of String))
        ' Waits for the report window, then joins the named cells of each row with spaces. A
        ' DBNull cell becomes an empty field, so it keeps its place between separators: "S2 00010
        ' 18" is Station_ID and PCode, three empty columns, then Result.
        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmReport)() IsNot Nothing)
        Dim rpt = MainWindow.OpenForm(Of frmReport)()
        Return rpt.dgBrowser.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
               Select(Function(r) String.Join(" ", From c In Cols Select If(IsDBNull(r.Cells(c).Value), "", CStr(r.Cells(c).Value)))).ToList
    End Function

    ''' <summary>
    ''' Reports > Screen by: Lab Test Limits lists the results outside their PCode's limits, Water Quality Criteria counts each
    ''' station's excursions, Statistical Outliers lists the results outside their station and parameter's outlier fences.
    ''' </summary>
    <Fact>
    Public Sub ScreenReports_ListTheValuesOutsideTheirLimits()
        ' Three screens run on one selection: lab limits, then water quality criteria, then
        ' outliers after more records are added.
        MainWindow.Run("RptScreen", Async Function(f As frmMain)
                                        Await SelectAllData(f)
                                        AddPCodeLimits()
                                        ContinueWithSelection()
                                        MainWindow.Click(f.mnuRptScreenLab)
                                        ' Against the limits from AddPCodeLimits, only S2's 18
                                        ' (above 17) and S2's 6 (below 6.5) fall outside. 12,
                                        ' 15.5, 7.5 and 8.1 are all inside.
                                        Assert.Equal({"S2 00010 18", "S2 00300 6"}, Await ReportRows("Station_ID", "PCode", "Result"))
                                        ' Each report is closed before the next click so that
                                        ' OpenForm(Of frmReport) in ReportRows finds the new
                                        ' window and not the old one.
                                        MainWindow.OpenForm(Of frmReport)().Close()
                                        ContinueWithSelection()
                                        ' The criteria screen shows a frmScreen dialog first, and
                                        ' it is accepted with its default settings.
                                        MainWindow.Answer(Of frmScreen)(Sub(d) d.OK_Button.PerformClick())
                                        MainWindow.Click(f.mnuRptScreenCrit)
                                        ' S1's three results all lie within the criteria, giving 3
                                        ' 0. For S2, 18 is above 16 and 6 is below 7 while 15.5 is
                                        ' inside, giving 3 2.
                                        Assert.Equal({"S1 3 0", "S2 3 2"}, Await ReportRows("Station_ID", "Num", "Num_Exceed"))
                                        MainWindow.OpenForm(Of frmReport)().Close()
                                        ' fifteen results of S3 near 10 and one of 100
                                        With modWRDB.Project
                                            ' Adds fifteen 00010 records for S3, one per day from
                                            ' 2020-01-01 to 2020-01-15. Day 7 holds 100; every
                                            ' other day holds 9.5 + (d Mod 5) * 0.3, which cycles
                                            ' through 9.5, 9.8, 10.1, 10.4 and 10.7. The next
                                            ' report run picks these rows up.
                                            For d As Integer = 1 To 15
                                                .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Result) VALUES ('S3', '2020-01-{d:00} 09:00:00', '00010', {If(d = 7, 100, 9.5 + (d Mod 5) * 0.3)})")
                                            Next
                                        End With
                                        ContinueWithSelection()
                                        MainWindow.Click(f.mnuRptScreenOutliers)
                                        ' The only result the outlier screen lists is the single
                                        ' value of 100.
                                        Assert.Equal({"S3 00010 100"}, Await ReportRows("Station_ID", "PCode", "Result"))
                                        ' Single requires exactly one report row. Its two fences
                                        ' are parsed as numbers and must enclose the whole 9.5 to
                                        ' 10.7 cluster while leaving 100 outside. The failure
                                        ' message shows the fences.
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
                                      ' The OK answer is for the message that the first click
                                      ' raises. With the six records there are four Station/PCode
                                      ' sets, so that run only reports that it needs two data
                                      ' sets.
                                      MainWindow.AnswerMessage(DialogResult.OK)
                                      MainWindow.Click(f.mnuRptCompStats)
                                      Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("two data sets")))
                                      ' S1's temperatures and oxygen, four results each
                                      With modWRDB.Project
                                          ' After S2 is deleted, S1 keeps 12 (00010) and 7.5 and
                                          ' 8.1 (00300). The added rows bring each PCode to four
                                          ' results. Each date's day is CInt of the result, which
                                          ' rounds halves to even: 11, 13, 12 (from 12.5), 8 and
                                          ' 8. The two 00300 rows therefore share a timestamp but
                                          ' not a result.
                                          .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName("Data1")} WHERE Station_ID='S2'")
                                          For Each r In {("00010", 11.0), ("00010", 13.0), ("00010", 12.5), ("00300", 7.9), ("00300", 8.4)}
                                              .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Result) VALUES ('S1', '2020-04-{CInt(r.Item2):00} 09:00:00', '{r.Item1}', {r.Item2})")
                                          Next
                                      End With
                                      ContinueWithSelection()
                                      MainWindow.Click(f.mnuRptCompStats)
                                      Await MainWindow.Until(Function() MainWindow.Opened().Length > 0)
                                      ' Opened() lists the files the program opened. Single
                                      ' requires that this run opened exactly one, the HTML
                                      ' report.
                                      Dim Html As String = IO.File.ReadAllText(MainWindow.Opened().Single)
                                      Assert.Contains("Location ID=S1; PCode=00010", Html)
                                      Assert.Contains("Location ID=S1; PCode=00300", Html)
                                      ' The temperatures 11, 12, 12.5 and 13 sit well apart from
                                      ' the oxygen values 7.5, 7.9, 8.1 and 8.4.
                                      Assert.Contains("PASS: MEANS ARE DIFFERENT", Html)
                                      ' four values a set: the t of each mean's 95% limits has 3 degrees of freedom
                                      Assert.Matches("95% t</td>\s*<td[^>]*>3\.182</td>\s*<td[^>]*>3\.182</td>", Html)
                                      ' a temperature below zero keeps its place among the sorted data, and the ANOVA's logarithms stay numbers; a record without a result is passed over
                                      modWRDB.Project.DB.ExecuteNonQuery($"INSERT INTO {modWRDB.Project.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Result) VALUES ('S1', '2020-03-15 09:00:00', '00010', -0.5)")
                                      modWRDB.Project.DB.ExecuteNonQuery($"INSERT INTO {modWRDB.Project.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Result) VALUES ('S1', '2020-03-16 09:00:00', '00010', NULL)")
                                      ContinueWithSelection()
                                      MainWindow.Click(f.mnuRptCompStats)
                                      ' The wait is for a second opened file, and Last takes this
                                      ' newest report instead of the first one.
                                      Await MainWindow.Until(Function() MainWindow.Opened().Length > 1)
                                      Html = IO.File.ReadAllText(MainWindow.Opened().Last)
                                      ' The negative value is printed with three decimals, and no
                                      ' default date appears for it or for the NULL record.
                                      Assert.Contains(">-0.500<", Html)
                                      Assert.DoesNotContain("01/01/0001", Html)
                                      Assert.DoesNotContain("NaN", Html)
                                      ' 5 is the 00010 set: its four earlier values plus -0.5. The
                                      ' NULL record is not counted; with it the count would be 6,
                                      ' and the 00300 set still has 4.
                                      Assert.Matches("Total Count:</td>\s*<td[^>]*>5</td>", Html)
                                  End Function)
    End Sub

    ''' <summary>Summarize by > Parameter Statistics: with station details, each PCode's stations and its overall summary, with their counts, excursions and means; a group without records, a line counting none.</summary>
    <Fact>
    Public Sub ParameterStatistics_SummarizesEachParameterByStation()
        MainWindow.Run("RptStats", Async Function(f As frmMain)
                                       Await SelectAllData(f)
                                       AddPCodeLimits()
                                       ContinueWithSelection()
                                       MainWindow.Answer(Of frmParamStats)(Sub(d)
                                                                               d.cboAverages.SelectedIndex = 1        ' overall summary of the raw data
                                                                               d.chkShowDetails.Checked = True
                                                                               d.btnOK.PerformClick()
                                                                           End Sub)
                                       MainWindow.Click(f.mnuRptStats)
                                       ' 00010 overall has (12 + 15.5 + 18) / 3 = 15.167 with one
                                       ' excursion (18 above 16), and S2 alone has (15.5 + 18) / 2
                                       ' = 16.75. 00300 overall has (7.5 + 8.1 + 6) / 3 = 7.2,
                                       ' with S2's 6 below 7. Each overall line appears both
                                       ' before and after its stations' lines. A leading "(...)"
                                       ' label in Station_ID is cut off before comparing, so those
                                       ' lines start with a space.
                                       Assert.Equal({" 00010 3 1 15.167", "S1 00010 1 0 12.000", "S2 00010 2 1 16.750", " 00010 3 1 15.167",
                                                     " 00300 3 1 7.200", "S1 00300 2 0 7.800", "S2 00300 1 1 6.000", " 00300 3 1 7.200"},
                                                    (Await ReportRows("Station_ID", "PCode", "Num", "NumExceedances", "Mean")).Select(Function(r) If(r.StartsWith("("), r.Substring(r.IndexOf(")"c) + 1), r)).ToList)
                                       MainWindow.OpenForm(Of frmReport)().Close()
                                       ' no overall summary: the stations' lines alone, without a warning
                                       ContinueWithSelection()
                                       MainWindow.Answer(Of frmParamStats)(Sub(d)
                                                                               d.cboAverages.SelectedIndex = 0
                                                                               d.chkShowDetails.Checked = False
                                                                               d.btnOK.PerformClick()
                                                                           End Sub)
                                       MainWindow.Click(f.mnuRptStats)
                                       ' Without details, Station_ID holds only the "(2 stations)"
                                       ' label and Num counts all three results of each PCode.
                                       Assert.Equal({"(2 stations) 00010 3", "(2 stations) 00300 3"}, Await ReportRows("Station_ID", "PCode", "Num"))
                                       ' The check covers every message recorded during the test,
                                       ' and none may be a warning.
                                       Assert.DoesNotContain(MainWindow.Messages, Function(m) m.Contains("WRDB Warning"))
                                       MainWindow.OpenForm(Of frmReport)().Close()
                                       ' averages of the stations' statistics, one HUC a station: the geometric mean of their geometric means; percentiles of the HUCs' means
                                       modWRDB.Project.DB.ExecuteNonQuery($"UPDATE {modWRDB.Project.FullTableName(clsProject.enumTableTypes.Stations)} SET HUC = Station_ID")
                                       ContinueWithSelection()
                                       MainWindow.Answer(Of frmParamStats)(Sub(d)
                                                                               d.cboField.SelectedItem = "HUC"
                                                                               d.cboAverages.SelectedIndex = 2
                                                                               d.chkShowDetails.Checked = True
                                                                               d.chkSuppressSummary.Checked = False
                                                                               d.cboPercentiles.SelectedIndex = 1
                                                                               d.btnOK.PerformClick()
                                                                           End Sub)
                                       MainWindow.Click(f.mnuRptStats)
                                       ' For 00010, S1's geometric mean is 12 and S2's is
                                       ' sqrt(15.5 × 18) ≈ 16.703, so their geometric mean is
                                       ' sqrt(12 × 16.703) ≈ 14.158. The median of the HUC means
                                       ' 12 and 16.75 is 14.375.
                                       Assert.Contains("SUMMARY FOR ALL HUC 14.158 14.375", Await ReportRows("Summary_ID", "GeoMean", "Pct50"))
                                       ' averages of the HUCs' summary statistics, with station details and without: the mean of the HUCs' means alone
                                       For Each Details In {True, False}
                                           ' Closing at the top of the loop handles both the
                                           ' report from the HUC run above and the first pass's
                                           ' report.
                                           MainWindow.OpenForm(Of frmReport)().Close()
                                           ContinueWithSelection()
                                           MainWindow.Answer(Of frmParamStats)(Sub(d)
                                                                                   d.cboField.SelectedItem = "HUC"
                                                                                   d.cboAverages.SelectedIndex = 3
                                                                                   d.chkShowDetails.Checked = Details
                                                                                   d.chkSuppressSummary.Checked = False
                                                                                   d.btnOK.PerformClick()
                                                                               End Sub)
                                           MainWindow.Click(f.mnuRptStats)
                                           ' With or without details the summary is (12 + 16.75) /
                                           ' 2 = 14.375, the mean of the two HUC means.
                                           Assert.Contains("SUMMARY FOR ALL HUC 14.375", Await ReportRows("Summary_ID", "Mean"))
                                       Next
                                       ' a group whose filter matches no record gets a line counting none
                                       Dim Sums As New DataTable, Raw As New DataTable
                                       ' Both tables get the same five columns and no rows.
                                       ' Columns added by name alone hold strings, so the count is
                                       ' later compared as the text "0".
                                       For Each c In {"Station_ID", "Num", "NumNonCalc", "NumNonDetect", "NumExceedances"} : Sums.Columns.Add(c) : Raw.Columns.Add(c) : Next
                                       ' The summarizing method is non-public, so it is reached by
                                       ' reflection and called directly on the form with a filter
                                       ' that matches no row.
                                       Dim Summarize = GetType(frmMain).GetMethod("ShowReportSummarizeAsync", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                       ' The returned task is awaited, and its first row must
                                       ' count zero for the 'S9' filter.
                                       Assert.Equal("0", (Await CType(Summarize.Invoke(f, {Sums, Raw, Nothing, "Station_ID = 'S9'"}), Task(Of DataTable))).Rows(0)("Num"))
                                   End Function)
    End Sub

    ''' <summary>Summarize by > Data Availability: the selection's record count and first and last dates by station and parameter.</summary>
    <Fact>
    Public Sub DataAvailability_CountsEachStationsParameters()
        MainWindow.Run("RptAvail", Async Function(f As frmMain)
                                       Await SelectAllData(f)
                                       ContinueWithSelection()
                                       Dim Rows As List(Of String) = Nothing
                                       ' The handler is async because the grid in the dialog is
                                       ' filled after the dialog shows. It waits for DataSource,
                                       ' copies the rows from the DataTable, then closes the
                                       ' dialog. Rows stays Nothing until then, which is what the
                                       ' wait after the click depends on.
                                       MainWindow.Answer(Of frmReportAvail)(Async Sub(d)
                                                                                Dim dg = d.Controls.OfType(Of DataGridView).Single
                                                                                Await MainWindow.Until(Function() dg.DataSource IsNot Nothing)
                                                                                Rows = (From r As DataRow In CType(dg.DataSource, DataTable).Rows Select $"{r("Station_ID")} {r("PCode")} {r("Num_Records")}").ToList
                                                                                d.Close()
                                                                            End Sub)
                                       MainWindow.Click(f.mnuRptAvail)
                                       Await MainWindow.Until(Function() Rows IsNot Nothing)
                                       ' These are the same per-group counts as the Station and
                                       ' Parameter summary.
                                       Assert.Equal({"S1 00010 1", "S1 00300 2", "S2 00010 2", "S2 00300 1"}, Rows)
                                   End Function)
    End Sub

    ''' <summary>Reports > Sort by > Station, Parameter, CCode: every selected record, in the report's order.</summary>
    <Fact>
    Public Sub SortedListings_ListEveryRecordInTheirOrder()
        MainWindow.Run("RptSort", Async Function(f As frmMain)
                                      Await SelectAllData(f)
                                      ' Each pair holds a sort menu item and the order of RecID
                                      ' values it must list. In this data the Station and CCode
                                      ' listings give the same order, while the PCode listing
                                      ' differs.
                                      For Each c In {(f.mnuRptSortSta, "3 1 2 5 6 4"), (f.mnuRptSortPCode, "3 5 6 1 2 4"), (f.mnuRptSortCCode, "3 1 2 5 6 4")}
                                          ContinueWithSelection()
                                          MainWindow.Click(c.Item1)
                                          ' All the RecIDs are joined into one line, so both the
                                          ' order and the count are checked.
                                          Assert.Equal(c.Item2, String.Join(" ", Await ReportRows("RecID")))
                                          MainWindow.OpenForm(Of frmReport)().Close()
                                      Next
                                  End Function)
    End Sub

    ''' <summary>Reports > Saved SQL Reports: one created (its SQL on the selected data) and viewed, run again from its menu item, then deleted.</summary>
    <Fact>
    Public Sub SavedSqlReport_CreatedRunAndDeleted()
        MainWindow.Run("RptSaved", Async Function(f As frmMain)
                                       Await SelectAllData(f)
                                       ' The query runs on the selected data, so each station's
                                       ' count is 3.
                                       Dim SQL As String = $"SELECT Station_ID, COUNT(*) AS Num FROM {clsProject.SelectedData} GROUP BY Station_ID ORDER BY Station_ID"
                                       ContinueWithSelection()
                                       MainWindow.Answer(Of frmSQLReport)(Sub(d)
                                                                              For Each t In {("txtName", "Counts"), ("txtSQL", SQL)}
                                                                                  ' txtName and txtSQL are non-public fields, so they
                                                                                  ' are read by reflection and cast to TextBox to set
                                                                                  ' their text before saving.
                                                                                  DirectCast(GetType(frmSQLReport).GetField(t.Item1, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(d), TextBox).Text = t.Item2
                                                                              Next
                                                                              d.btnSave.PerformClick()
                                                                          End Sub)
                                       MainWindow.Click(f.mnuRptCreate)
                                       ' The saved report is written as Counts.rpt in the
                                       ' project's private folder for SQL reports, and its
                                       ' appearing shows the save has finished.
                                       Dim ReportFile As String = IO.Path.Combine(modWRDB.Project.PrivateDir(clsAIAssistant.enumAIType.SQLReport), "Counts.rpt")
                                       Await MainWindow.Until(Function() IO.File.Exists(ReportFile))
                                       f.mnuRptSaved.ShowDropDown()
                                       ' The drop-down is opened so its items can be read, and
                                       ' Single requires exactly one item named Counts.
                                       Dim item = f.mnuRptSaved.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Counts")
                                       f.mnuRptSaved.HideDropDown()
                                       ContinueWithSelection()
                                       MainWindow.Click(item)
                                       ' The counts come from the saved SQL run on the six
                                       ' selected records.
                                       Assert.Equal({"S1 3", "S2 3"}, Await ReportRows("Station_ID", "Num"))
                                       MainWindow.OpenForm(Of frmReport)().Close()
                                       ' The delete command asks which report to remove; Counts is
                                       ' chosen by its index in the list and OK is clicked.
                                       MainWindow.Answer(Of WRDB.Controls.frmSelect)(Sub(d)
                                                                                         d.lstItems.SelectedIndex = d.lstItems.Items.IndexOf("Counts")
                                                                                         DirectCast(d.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                                                                     End Sub)
                                       MainWindow.Click(f.mnuRptDelete)
                                       ' The report's file disappearing is what shows the delete
                                       ' has finished.
                                       Await MainWindow.Until(Function() Not IO.File.Exists(ReportFile))
                                   End Function)
    End Sub

    ''' <summary>
    ''' Reports > Python Reports > Create: the template, written for the name asked, lists the selected data when run from its
    ''' menu item through Python (the Debian python3 with pandas); each run shows the listing it wrote.
    ''' </summary>
    <Fact>
    Public Sub PythonReport_FromTheTemplate_ListsTheSelectedData()
        MainWindow.RunWithSystemPython("RptPy", Async Function(f As frmMain)
                                    Await SelectAllData(f)
                                    ContinueWithSelection()
                                    ' The Create command asks for a name, and the template script
                                    ' is written under that name.
                                    MainWindow.AnswerInputBox("Create Saved Python Report", "Listing")
                                    MainWindow.Click(f.mnuRptPyCreate)
                                    Dim Output = IO.Path.Combine(modWRDB.Project.PrivateDir(clsAIAssistant.enumAIType.PythonReport), "Listing.txt")
                                    ' The script sits beside the listing it will write, with the
                                    ' same name and a .py extension.
                                    Await MainWindow.Until(Function() IO.File.Exists(IO.Path.ChangeExtension(Output, "py")))
                                    ' Each run must open the listing once more. The wait compares
                                    ' how many times the file appears in Opened() with the run
                                    ' number, so the second run can't pass on the first run's
                                    ' entry.
                                    For Run As Integer = 1 To 2
                                        f.mnuRptPython.ShowDropDown()
                                        Dim item = f.mnuRptPython.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Listing")
                                        f.mnuRptPython.HideDropDown()
                                        ContinueWithSelection()
                                        MainWindow.Click(item)
                                        Await MainWindow.Until(Function() MainWindow.Opened().Count(Function(o) o = Output) = Run)
                                    Next
                                    Dim Lines = IO.File.ReadAllLines(Output)
                                    ' The listing is expected to hold seven lines for the six
                                    ' selected records, with the last line carrying the 18 result
                                    ' written as 18.0.
                                    Assert.Equal(7, Lines.Length)
                                    Assert.Contains("18.0", Lines(6))
                                End Function)
    End Sub

    ''' <summary>Reports > Power BI: Power BI Desktop is a Windows program; where it is missing the program says so.</summary>
    <Fact>
    Public Sub PowerBI_WhereNotInstalled_SaysSo()
        ' No selection is made first; clicking the menu item alone must give the message naming
        ' the missing executable.
        MainWindow.Run("RptPBI", Async Function(f As frmMain)
                                     MainWindow.Click(f.mnuRptPowerBI)
                                     Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("Power BI Desktop (PBIDesktop.exe) is not installed")))
                                 End Function)
    End Sub

    ''' <summary>Summarize by > Parameter Excursions: each station's parameters with their results outside the criteria counted, then listed.</summary>
    <Fact>
    Public Sub ParameterExcursions_CountAndListEachStationsExcursions()
        MainWindow.Run("RptExc", Async Function(f As frmMain)
                                     Await SelectAllData(f)
                                     AddPCodeLimits()
                                     ContinueWithSelection()
                                     MainWindow.Answer(Of frmScreen)(Sub(d)
                                                                         ' The excursions are grouped by Station_ID, and
                                                                         ' detail lines are shown for each result outside the
                                                                         ' criteria.
                                                                         d.cboField.Text = "Station_ID"
                                                                         d.chkShowDetails.Checked = True
                                                                         d.OK_Button.PerformClick()
                                                                     End Sub)
                                     MainWindow.Click(f.mnuRptExcursions)
                                     ' Summary lines end with an empty Result field, which gives
                                     ' the trailing space. Detail lines have empty count and mean
                                     ' fields and only a Result. For example, S2 00010 has one
                                     ' excursion out of two results, a mean of 16.75, and a detail
                                     ' line for 18.
                                     Assert.Equal({"S1 00010 0 1 12 ", "S1 00300 0 2 7.8 ", "S2 00010 1 2 16.75 ", "S2 00010    18", "S2 00300 1 1 6 ", "S2 00300    6"},
                                                  Await ReportRows("Station_ID", "PCode", "Num_Exceed", "Num_Obs", "Mean", "Result"))
                                 End Function)
    End Sub

    ''' <summary>
    ''' Sort by > Date-Time: the cross-tab that frmDateTime sets, months down and stations across listing the results (an
    ''' excursion shown red), then years down and parameters across giving their averages; the weighting field chosen the
    ''' first time is still chosen the second.
    ''' </summary>
    <Fact>
    Public Sub DateTimeCrossTab_ListsOrAveragesEachPeriodsResults()
        ' The weighting field read on the second pass is stored outside Run so it can be checked
        ' after Run returns.
        Dim WtdField As String = Nothing
        MainWindow.Run("RptDate", Async Function(f As frmMain)
                                      Await SelectAllData(f)
                                      AddPCodeLimits()
                                      ' The first pass puts stations across and months down and
                                      ' lists results. The second puts parameters across and years
                                      ' down and averages them, for example S1's 00300 as (7.5 +
                                      ' 8.1) / 2 = 7.8. Each expected month line has the PCode,
                                      ' then the S1 and S2 cells, and an empty cell is left blank.
                                      For Each c In {(True, "Month", "Numeric Lists", New String() {"00010  15.5", "00010 12 18", "00300 8.1 6", "00300 7.5 "}),
                                                     (False, "Year", "Averages", New String() {"S1 12 7.8", "S2 16.75 6"})}
                                          ContinueWithSelection()
                                          MainWindow.Answer(Of frmDateTime)(Sub(d)
                                                                                d.optStations.Checked = c.Item1 : d.optPCodes.Checked = Not c.Item1
                                                                                d.cboAggregate.Text = c.Item2 : d.cboDisplay.Text = c.Item3
                                                                                d.chkAddRows.Checked = False : d.chkHighlightExcursions.Checked = True
                                                                                ' Latitude is chosen only on the first pass; the
                                                                                ' second pass only reads what the dialog shows.
                                                                                If c.Item1 Then d.cboWtdAvgField.Text = "Latitude" Else WtdField = d.cboWtdAvgField.Text
                                                                                d.btnOK.PerformClick()
                                                                            End Sub)
                                          MainWindow.Click(f.mnuRptSortDate)
                                          ' The columns to read depend on the pass: PCode, S1 and
                                          ' S2 for the first, and Station_ID, 00010 and 00300 for
                                          ' the second.
                                          Assert.Equal(c.Item4, Await ReportRows(If(c.Item1, {"PCode", "S1", "S2"}, {"Station_ID", "00010", "00300"})))
                                          Dim rpt = MainWindow.OpenForm(Of frmReport)()
                                          ' Row 1 is the "00010 12 18" line. Its S2 cell holds 18,
                                          ' which is above the 00010 criterion of 16, so it must
                                          ' be drawn in red.
                                          If c.Item1 Then Assert.Equal(Color.Red, rpt.dgBrowser.Rows(1).Cells("S2").Style.ForeColor)
                                          rpt.Close()
                                      Next
                                  End Function)
        ' This check runs after Run has finished, and passes only if the dialog remembered
        ' Latitude between the two passes.
        Assert.Equal("Latitude", WtdField)
    End Sub

    ''' <summary>
    ''' Reports > ACP Quality Assurance: the menu appears once the project's preference (Show ... QA Reports) asks for it; its
    ''' reports have no code in this version, and clicking one says so.
    ''' </summary>
    <Fact>
    Public Sub AcpQualityAssurance_MenuFollowsThePreference_ReportsSayTheyAreNotInThisVersion()
        MainWindow.Run("RptACP", Async Function(f As frmMain)
                                     Await SelectAllData(f)
                                     ' The menu starts out hidden for this project.
                                     Assert.False(f.mnuRptACPQA.Available)
                                     ' BeginInvoke posts the change to run after the preferences
                                     ' form's current processing. The property is set by
                                     ' reflection on the property grid's selected object, and OK
                                     ' is then clicked.
                                     MainWindow.Answer(Of frmPrefs)(Sub(d) d.BeginInvoke(Sub()
                                                                                            Dim o = d.pgProjOptions.SelectedObject
                                                                                            o.GetType.GetProperty("ReportShowACPQA").SetValue(o, True)
                                                                                            d.btnOK.PerformClick()
                                                                                        End Sub))
                                     MainWindow.Click(f.mnuFilePrefs)
                                     ' The menu becoming available shows the preference took
                                     ' effect once the dialog closed.
                                     Await MainWindow.Until(Function() f.mnuRptACPQA.Available)
                                     ContinueWithSelection()
                                     ' Clicking a report under the menu must produce the message
                                     ' saying it is not in this version.
                                     MainWindow.Click(f.mnuRptACPIon)
                                     Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("not part of this version of WRDB")))
                                 End Function)
    End Sub

End Class
