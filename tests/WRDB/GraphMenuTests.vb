' Drives the main window's Graphs menu from end to end: most tests build a small table of records,
' open it in a browser, select every record and open a graph window from a menu item, then check
' what ZedGraph holds against the records. AddFirstSeries is the shared path through Manage
' Series: it picks the first listed station and its DO and returns the graph window once that
' series has points, while CreateData1 fills the Working table Data1 beforehand. Dialogs the
' program raises along the way are answered by handlers registered on MainWindow before the click
' that shows them, so the order of the Answer calls and the clicks matters.
Imports WRDB.Data
Imports WRDB.Graph
Imports Xunit

''' <summary>The main window's Graphs menu (job 89): a graph of the selected data, drawn from the table's records.</summary>
Public Class GraphMenuTests

    ''' <summary>The graph item mnu clicked: in Manage Series the first of the two stations and its DO are added; the graph window once its series is drawn.</summary>
    Private Shared Async Function AddFirstSeries(mnu As ToolStripItem) As Task(Of frmGraph)
        ' Manage Series may not be open yet when Click returns, so each step below waits with
        ' MainWindow.Until for the state it needs rather than assuming it is already there.
        MainWindow.Click(mnu)
        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSeries)() IsNot Nothing)
        Dim fs As frmSeries = MainWindow.OpenForm(Of frmSeries)()
        ' Every caller's table holds exactly two stations (ST1 and ST2, or S1 and S2), so a count
        ' of two means the list is loaded; index 0 is then the first station in the order the list
        ' shows.
        Await MainWindow.Until(Function() fs.lstStations.Items.Count = 2)
        fs.lstStations.SelectedIndex = 0
        ' DO is picked by its text rather than by an index, so the order in which the list shows
        ' the PCodes does not matter.
        Await MainWindow.Until(Function() fs.lstPCodes.Items.Contains("DO"))
        fs.lstPCodes.SelectedItem = "DO"
        fs.btnAddLeft.PerformClick()
        ' frmGraph is looked up after the add and used without a null check, so the graph window
        ' must be open by the time the click returns.
        Dim g As frmGraph = MainWindow.OpenForm(Of frmGraph)()
        ' Done when the active tab holds exactly one series and its curve has at least one point;
        ' waiting on the series count alone could return before the curve is filled.
        Await MainWindow.Until(Function() g.ActiveGraphTab.Series.Count = 1 AndAlso g.ActiveGraphTab.Series(0).ZedCurve.NPts > 0, 20)
        ' Manage Series is closed before returning, so callers that later look forms up by type
        ' find only the forms they open themselves.
        fs.Close()
        Return g
    End Function

    ''' <summary>Working table Data1 of the open project, holding Records.</summary>
    Private Shared Sub CreateData1(Records As IEnumerable(Of clsDataRecord))
        ' CreateTable reports success as a Boolean, so each step is asserted and a failure stops
        ' the test here rather than showing up later as an empty graph.
        Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
        Dim tbl As New clsWRDBTable(modWRDB.Project, "Data1")
        ' All stops at the first record InsertRecord refuses, so the assertion fails on the first
        ' bad insert and the records after it are not tried.
        Assert.True(Records.All(Function(r) tbl.InsertRecord(r)))
        ' The inserts are committed before the table is closed, so the records are in Data1 when
        ' the browser opens it later.
        tbl.EndTransaction(clsWRDBTable.enumEndTransaction.Commit)
        tbl.Close()
    End Sub

    ''' <summary>
    ''' Graphs &gt; Time Series on three DO records of ST1: the curve's X values must be the OLE
    ''' Automation dates of the record times and its Y values the results, point for point in date
    ''' order.
    ''' </summary>
    <Fact>
    Public Sub TimeSeries_OfTheSelectedData_OpensWithItsPointsFromTheTable()
        ' Three ascending times; ToOADate counts days from 30 December 1899 with the time of day
        ' as a fraction, so 1/2/2020 10:00 becomes 43832 plus 10/24, about 43832.4167.
        Dim Days As Date() = {#1/2/2020 10:00#, #1/5/2020 8:30#, #1/9/2020 14:00#}
        ' 8.5, 7.25 and 6.0 are exact in binary, so CDbl of each is exact and the arrays below can
        ' be compared for equality without a tolerance.
        Dim Values As Single() = {8.5F, 7.25F, 6.0F}
        MainWindow.Run("GraphMenu", Async Function(f As frmMain)
                                        ' Each day gives two records, ST1's DO result and ST2's
                                        ' TEMP of 20, 21 or 22, so Manage Series lists the two
                                        ' stations AddFirstSeries waits for.
                                        CreateData1(Enumerable.Range(0, Days.Length).SelectMany(Function(i) {New clsDataRecord("ST1", Days(i), "DO", Values(i)), New clsDataRecord("ST2", Days(i), "TEMP", 20 + i)}))
                                        ' The records belong to no user: the browser is told to show them all.
                                        MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                        ' The frmSelectOption answer must be registered before
                                        ' this call, since opening the table is what raises that
                                        ' dialog.
                                        Assert.True(Await f.OpenDataTableAsync("Data1", Nothing))
                                        Assert.True(Await f.SelectAll(True))

                                        ' Graphs > Time Series: the graph window opens on the selected data with Manage Series.
                                        ' The project has no support tables yet: the program is told to create them.
                                        MainWindow.AnswerMessage(DialogResult.OK)
                                        MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                        ' AddFirstSeries returns only once the curve has points,
                                        ' so the assertions below read a filled curve.
                                        Dim g As frmGraph = Await AddFirstSeries(f.mnuGraphTime)
                                        Dim tab As clsGraphTab = g.ActiveGraphTab
                                        Assert.Equal(enumGraphType.TimeSeries, tab.GraphType)
                                        Assert.True(tab.Zed.Visible, "the graph is not shown")
                                        Dim curve = tab.Series(0).ZedCurve
                                        ' The X values are compared as whole arrays, so a missing,
                                        ' extra or reordered point fails the test as well as a
                                        ' wrong value.
                                        Assert.Equal(Days.Select(Function(d) d.ToOADate).ToArray, Enumerable.Range(0, curve.NPts).Select(Function(i) curve.Points(i).X).ToArray)
                                        Assert.Equal(Values.Select(Function(v) CDbl(v)).ToArray, Enumerable.Range(0, curve.NPts).Select(Function(i) curve.Points(i).Y).ToArray)
                                        g.Close()
                                    End Function)
    End Sub

    ''' <summary>
    ''' Each other graph type of the Graphs menu opens on the selected data (a station's DO at two depths and widths, two
    ''' dates, two stations on a branch): Manage Series adds the first station's series, drawn from the table's records
    ''' (profiles at the first date); the last graph, saved, opens again from Graphs > Open Graph's recent list.
    ''' </summary>
    <Fact>
    Public Sub GraphTypes_OfTheSelectedData_DrawTheTablesRecords_AndASavedGraphReopensFromTheRecentList()
        ' Expected curves as Points formats them. With S1 at river mile 10 and S2 at 5, the
        ' longitudinal profile plots mile against each first-date result at both depths; the depth
        ' profile puts S1's 8.5 and 7.5 against depths 0 and 2; the width profile uses LEW_Pct,
        ' set below to depth × 10 + 20, giving 20 and 40. Probability X values 0.25, 0.5 and 0.75
        ' are 1/4, 2/4 and 3/4 for S1's three results in ascending order, and the flow curve's 25,
        ' 50 and 75 take them in descending order.
        Dim Expected As New Dictionary(Of String, String) From {
            {"mnuGraphLong", "(10,8.5) (10,7.5) (5,5) (5,4)"}, {"mnuGraphDepth", "(8.5,0) (7.5,2)"}, {"mnuGraphWidth", "(20,8.5) (40,7.5)"},
            {"mnuGraphScatter", "(8.5,8.5) (7.5,8.5) (6,6)"}, {"mnuGraphProb", "(0.25,6) (0.5,7.5) (0.75,8.5)"}, {"mnuGraphFlow", "(25,8.5) (50,7.5) (75,6)"}}
        ' Formats a curve as "(x,y)" pairs joined by spaces; string interpolation uses the current
        ' culture, so the comparison with the expected strings holds only where decimals print
        ' with a period.
        Dim Points = Function(c As ZedGraph.CurveItem) String.Join(" ", Enumerable.Range(0, c.NPts).Select(Function(i) $"({c.Points(i).X},{c.Points(i).Y})"))
        MainWindow.Run("GraphTypes", Async Function(f As frmMain)
                                         Dim p As clsProject = modWRDB.Project
                                         Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
                                         ' Six DO records: S1 and S2 each have depths 0 and 2 on 1
                                         ' January and depth 0 on 1 February; Item3 is the depth
                                         ' and Item4 the result.
                                         For Each r In {("S1", "2020-01-01 10:00:00", 0, 8.5), ("S1", "2020-01-01 10:00:00", 2, 7.5), ("S1", "2020-02-01 10:00:00", 0, 6.0),
                                                        ("S2", "2020-01-01 10:00:00", 0, 5.0), ("S2", "2020-01-01 10:00:00", 2, 4.0), ("S2", "2020-02-01 10:00:00", 0, 3.0)}
                                             ' Inserted with SQL rather than clsDataRecord so
                                             ' Depth_M and LEW_Pct can be set: depth 0 gives
                                             ' LEW_Pct 0 × 10 + 20 = 20 and depth 2 gives 40.
                                             p.DB.ExecuteNonQuery($"INSERT INTO {p.FullTableName("Data1")} (Station_ID, Date_Time, PCode, Depth_M, LEW_Pct, Result) VALUES ('{r.Item1}', '{r.Item2}', 'DO', {r.Item3}, {r.Item3 * 10 + 20}, {r.Item4})")
                                         Next
                                         ' the stations' river miles on branch B1 (the support tables made as the program asks below)
                                         MainWindow.AnswerMessage(DialogResult.OK)
                                         MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                         ' The support tables must exist before the Stations
                                         ' insert below, so the check is run here directly, with
                                         ' both of its prompts answered just before it.
                                         Assert.True(Await f.CheckSupportTablesExistAsync(Nothing))
                                         ' Both stations lie on branch B1, S1 at river mile 10 and
                                         ' S2 at 5; these miles are the X values of the
                                         ' longitudinal profile in Expected.
                                         p.DB.ExecuteNonQuery($"INSERT INTO {p.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID, Station_Name, River_Mile, Branch_ID) VALUES ('S1', 'Station S1', 10, 'B1'), ('S2', 'Station S2', 5, 'B1')")
                                         ' The records belong to no user: the browser is told to show them all; then the selection is confirmed for the session.
                                         MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                         Assert.True(Await f.OpenDataTableAsync("Data1", Nothing))
                                         Assert.True(Await f.SelectAll(True))
                                         MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn2", True)(0), Button).PerformClick())
                                         Dim g As frmGraph = Nothing
                                         ' Every graph type except Time Series is opened in turn
                                         ' through AddFirstSeries; the last is the flow curve, and
                                         ' that is the graph saved and reopened below.
                                         For Each mnu As ToolStripItem In {f.mnuGraphLong, f.mnuGraphDepth, f.mnuGraphWidth, f.mnuGraphScatter, f.mnuGraphFreq, f.mnuGraphProb, f.mnuGraphFlow}
                                             ' The previous graph window is closed first, so the
                                             ' frmGraph lookup inside AddFirstSeries finds the new
                                             ' one; on the first pass g is Nothing and the ?.
                                             ' skips the call.
                                             g?.Close()
                                             g = Await AddFirstSeries(mnu)
                                             Dim curve = g.ActiveGraphTab.Series(0).ZedCurve
                                             ' The frequency histogram has no entry in Expected,
                                             ' so it takes this branch and is checked by its span
                                             ' and its total instead of exact points.
                                             If mnu Is f.mnuGraphFreq Then
                                                 ' the histogram's bars span the three results, each a third of them
                                                 Assert.Equal({6.0, 8.5}, {curve.Points(0).X, curve.Points(curve.NPts - 1).X})
                                                 ' The first and last X must be 6.0 and 8.5, the
                                                 ' lowest and highest of S1's results, and the sum of
                                                 ' all Y values halved must be 100 to six decimal
                                                 ' places.
                                                 Assert.Equal(100, Enumerable.Range(0, curve.NPts).Sum(Function(i) curve.Points(i).Y) / 2, 6)
                                             Else
                                                 ' Expected is keyed by the menu item's Name, so
                                                 ' renaming a menu item breaks this lookup with a
                                                 ' KeyNotFoundException.
                                                 Assert.Equal(Expected(mnu.Name), Points(curve))
                                             End If
                                         Next
                                         ' The path is fixed rather than unique; the recent-list
                                         ' item is found below by this exact path.
                                         Dim SavedGraph As String = IO.Path.Combine(IO.Path.GetTempPath, "LoadDuration.graph")
                                         ' Saved while the flow graph is still the open window, so
                                         ' the file describes that graph.
                                         Assert.True(g.SaveSettings(SavedGraph, False, False))
                                         g.Close()
                                         ' The file is added to the recent list and the list is
                                         ' saved before the menu is opened, so the Open Graph
                                         ' submenu can offer it.
                                         f.mruMenuGraph.AddFile(SavedGraph) : f.mruMenuGraph.SaveToRegistry()
                                         ' The Graphs drop-down is shown while the recent items
                                         ' are searched and hidden again before the item is
                                         ' clicked.
                                         f.mnuGraph.ShowDropDown()
                                         ' Each recent item carries its file path in Tag; First
                                         ' throws if no item holds the saved path.
                                         Dim item = f.mnuGraphOpen.DropDownItems.Cast(Of ToolStripItem).First(Function(i) CStr(i.Tag) = SavedGraph)
                                         f.mnuGraph.HideDropDown()
                                         MainWindow.Click(item)
                                         ' The form and its tab can both be Nothing while the
                                         ' window loads; the null-conditional chain turns that
                                         ' into 0, so the wait keeps polling instead of throwing.
                                         Await MainWindow.Until(Function() If(MainWindow.OpenForm(Of frmGraph)()?.ActiveGraphTab?.Series.Count, 0) = 1)
                                         ' The reopened graph must draw the same flow-curve points
                                         ' as before it was saved.
                                         Assert.Equal(Expected("mnuGraphFlow"), Points(MainWindow.OpenForm(Of frmGraph)().ActiveGraphTab.Series(0).ZedCurve))
                                         MainWindow.OpenForm(Of frmGraph)().Close()
                                     End Function)
    End Sub

    ''' <summary>The graph window's File > Save Movie stops when the user clicks Cancel in its status bar.</summary>
    <Fact>
    Public Sub SaveMovie_TakesTheStatusBarsCancel()
        ' A unique .avi path in the temp folder, handed to the save dialog through AnswerFile
        ' below.
        Dim Movie As String = IO.Path.Combine(IO.Path.GetTempPath, $"wrdbmovie_{Guid.NewGuid:N}.avi")
        MainWindow.Run("GraphMovie", Async Function(f As frmMain)
                                         CreateData1(Enumerable.Range(0, 10).SelectMany(Function(i) {New clsDataRecord("ST1", #1/1/2020 10:00#.AddDays(i), "DO", 8.0F - i / 4), New clsDataRecord("ST2", #1/1/2020 10:00#.AddDays(i), "TEMP", 20 + i)}))
                                         MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                         Assert.True(Await f.OpenDataTableAsync("Data1", Nothing))
                                         Assert.True(Await f.SelectAll(True))
                                         MainWindow.AnswerMessage(DialogResult.OK)
                                         MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                         Dim g As frmGraph = Await AddFirstSeries(f.mnuGraphTime)
                                         ' The user clicks Cancel as soon as the status bar shows it.
                                         Dim User As New Windows.Forms.Timer With {.Interval = 20}
                                         ' A Windows Forms timer raises Tick on the UI thread, so
                                         ' the handler can read and click the status bar's Cancel
                                         ' item directly; it checks every 20 ms until Cancel
                                         ' shows.
                                         AddHandler User.Tick, Sub()
                                                                   If Not g.StatusCancel.Visible Then Return
                                                                   ' The timer is stopped before the click, so Cancel
                                                                   ' is pressed only once even if it stays visible for
                                                                   ' a while after.
                                                                   User.Stop()
                                                                   g.StatusCancel.PerformClick()
                                                               End Sub
                                         User.Start()
                                         ' The file answer and the running timer are both in place
                                         ' before the menu click, since the save dialog and the
                                         ' Cancel item appear only after Save Movie starts.
                                         MainWindow.AnswerFile(Movie)
                                         MainWindow.Click(g.mnuFileMovie)
                                         ' The program's message reporting the cancel is what the
                                         ' test waits for; the movie file itself is not checked.
                                         Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("successfully cancelled")), 30)
                                         User.Dispose()
                                         g.Close()
                                     End Function)
    End Sub

    ''' <summary>A profile's Graph > Time Window > 3 Days, then View > Animate: the animation plays on, three days a step.</summary>
    <Fact>
    Public Sub ProfileAnimation_WithATimeWindowOfThreeDays_PlaysOnInStepsOfThreeDays()
        MainWindow.Run("GraphAnimate", Async Function(f As frmMain)
                                           ' Ten days of DO from 1 January: S1 falls by 0.25 a day
                                           ' from 8.0 and S2 rises by 0.25 from 6.0, so every day
                                           ' has a value at both stations.
                                           CreateData1(Enumerable.Range(0, 10).SelectMany(Function(i) {New clsDataRecord("S1", #1/1/2020 10:00#.AddDays(i), "DO", 8.0F - i / 4), New clsDataRecord("S2", #1/1/2020 10:00#.AddDays(i), "DO", 6.0F + i / 4)}))
                                           ' the stations on branch B1 (the support tables made as the program asks)
                                           MainWindow.AnswerMessage(DialogResult.OK)
                                           MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                           Assert.True(Await f.CheckSupportTablesExistAsync(Nothing))
                                           ' S1 at river mile 10 and S2 at 5 on branch B1; the
                                           ' insert needs the support tables made by the check
                                           ' just above.
                                           modWRDB.Project.DB.ExecuteNonQuery($"INSERT INTO {modWRDB.Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID, River_Mile, Branch_ID) VALUES ('S1', 10, 'B1'), ('S2', 5, 'B1')")
                                           MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                           Assert.True(Await f.OpenDataTableAsync("Data1", Nothing))
                                           Assert.True(Await f.SelectAll(True))
                                           Dim g As frmGraph = Await AddFirstSeries(f.mnuGraphLong)
                                           Dim Anim As clsAnimationInfo = g.ActiveGraphTab.AnimationInfo
                                           ' The three-day window is clicked before Animate, so it
                                           ' is in place when the animation starts.
                                           MainWindow.Click(g.mnuGraphTW3Dy)
                                           MainWindow.Click(g.mnuViewAnimate)
                                           ' With data from 1 to 10 January, reaching six days
                                           ' past MinDate means at least two steps have run if
                                           ' each step is three days.
                                           Await MainWindow.Until(Function() Anim.DateTime >= Anim.MinDate.AddDays(6), 20)
                                           ' Paused before DateTime is read, so the value checked
                                           ' is not moving during the assertion.
                                           g.tbAnimPauseClick()
                                           ' TotalDays Mod 3 must be exactly 0: two steps give 6
                                           ' days and three give 9, so any other stride or a
                                           ' fractional offset fails.
                                           Assert.Equal(0, Anim.DateTime.Subtract(Anim.MinDate).TotalDays Mod 3)
                                           g.Close()
                                       End Function)
    End Sub

    ''' <summary>Manage Series > Open... opens a second table of the project (as the calibration form needs) from the table picker.</summary>
    <Fact>
    Public Sub ManageSeries_Open_AddsASecondTableFromThePicker()
        MainWindow.Run("GraphOpen", Async Function(f As frmMain)
                                        ' One record is enough, since this test only counts the
                                        ' tables listed in Manage Series.
                                        CreateData1({New clsDataRecord("ST1", #1/2/2020#, "DO", 8.5F)})
                                        MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                        Assert.True(Await f.OpenDataTableAsync("Data1", Nothing))
                                        Assert.True(Await f.SelectAll(True))
                                        MainWindow.AnswerMessage(DialogResult.OK)
                                        MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                        MainWindow.Click(f.mnuGraphTime)
                                        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSeries)() IsNot Nothing)
                                        Dim fs As frmSeries = MainWindow.OpenForm(Of frmSeries)()
                                        ' The file list starts with one entry, the table the graph
                                        ' was opened on.
                                        Await MainWindow.Until(Function() fs.lstFiles.Items.Count = 1)
                                        ' The picker's answer selects Data1 again, so the second
                                        ' entry is the same table opened a second time.
                                        MainWindow.Answer(Of frmSelectTable)(Sub(d)
                                                                                 d.lstTables.SelectedItem = "Data1"
                                                                                 d.btnOK.PerformClick()
                                                                             End Sub)
                                        ' The count is asserted without a wait, so the new entry
                                        ' must be in the list by the time PerformClick returns.
                                        fs.btnFileOpen.PerformClick()
                                        Assert.Equal(2, fs.lstFiles.Items.Count)
                                        fs.Close()
                                        MainWindow.OpenForm(Of frmGraph)().Close()
                                    End Function)
    End Sub

    ''' <summary>
    ''' Graphs > Scatter Plot: the station's DO added to the left axis is listed in Manage Series with that station and PCode
    ''' on both axes, and Manage Series opens again on it.
    ''' </summary>
    <Fact>
    Public Sub ScatterPlot_NewSeries_IsListedWithItsStationAndPCodeOnBothAxes()
        MainWindow.Run("GraphScatter", Async Function(f As frmMain)
                                           ' ST1 has DO at depths 0 and 1 plus TEMP each day, ST2
                                           ' has only TEMP, over four days; the two stations
                                           ' satisfy the count in the wait below.
                                           CreateData1(Enumerable.Range(0, 4).SelectMany(Function(i) {New clsDataRecord("ST1", #1/1/2020 10:00#.AddDays(i), "DO", 8.0F - i, _DepthM:=0), New clsDataRecord("ST1", #1/1/2020 10:00#.AddDays(i), "DO", 7.0F - i, _DepthM:=1),
                                                                                                     New clsDataRecord("ST1", #1/1/2020 10:00#.AddDays(i), "TEMP", 10 + i), New clsDataRecord("ST2", #1/1/2020 10:00#.AddDays(i), "TEMP", 20 + i)}))
                                           MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                           Assert.True(Await f.OpenDataTableAsync("Data1", Nothing))
                                           Assert.True(Await f.SelectAll(True))
                                           MainWindow.AnswerMessage(DialogResult.OK)
                                           MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                           MainWindow.Click(f.mnuGraphScatter)
                                           Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSeries)() IsNot Nothing)
                                           Dim fs As frmSeries = MainWindow.OpenForm(Of frmSeries)()
                                           ' Stations and PCodes are waited on together here,
                                           ' before the first station and DO are picked.
                                           Await MainWindow.Until(Function() fs.lstStations.Items.Count = 2 AndAlso fs.lstPCodes.Items.Contains("DO"))
                                           fs.lstStations.SelectedIndex = 0
                                           fs.lstPCodes.SelectedItem = "DO"
                                           fs.btnAddLeft.PerformClick()
                                           ' Waits for the refreshing label to hide, so the series
                                           ' grid is filled before its cells are read.
                                           Await MainWindow.Until(Function() Not fs.lblRefreshing.Visible, 20)
                                           ' Joins the first four cells of the grid's first row
                                           ' with spaces; the lambda reads the variable fs when it
                                           ' runs, so after fs is reassigned below it reads the
                                           ' reopened form.
                                           Dim Cells = Function() String.Join(" ", Enumerable.Range(0, 4).Select(Function(c) fs.dgSeries(c, 0).Value))
                                           Assert.Equal("ST1 DO ST1 DO", Cells())
                                           fs.Close()
                                           ' Manage... opens it again on the series.
                                           Dim g As frmGraph = MainWindow.OpenForm(Of frmGraph)()
                                           ' Manage on the graph window reopens Manage Series for
                                           ' the graph's existing series.
                                           g.btnManage.PerformClick()
                                           ' The reopened form must show exactly one row, the
                                           ' series added before, so the grid is loaded before
                                           ' Cells reads it.
                                           Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSeries)() IsNot Nothing AndAlso MainWindow.OpenForm(Of frmSeries)().dgSeries.RowCount = 1, 20)
                                           fs = MainWindow.OpenForm(Of frmSeries)()
                                           Assert.Equal("ST1 DO ST1 DO", Cells())
                                           fs.Close()
                                           g.Close()
                                       End Function)
    End Sub

    ''' <summary>Graphs > Empty Graph and File > Display Tools > Open Empty Graph each open a graph window with no series.</summary>
    <Fact>
    Public Sub EmptyGraph_FromEachOfItsMenuItems_OpensAGraphWindow()
        MainWindow.Run("GraphEmpty", Async Function(f As frmMain)
                                         ' the program is told to create the support tables (of the WRDB 8 schema)
                                         MainWindow.AnswerMessage(DialogResult.OK)
                                         MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                         MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                                         ' Both menu items are checked the same way, one after the
                                         ' other; no table is opened, so each graph starts with no
                                         ' series.
                                         For Each mnu As ToolStripItem In {f.mnuGraphEmpty, f.mnuFileGraph}
                                             MainWindow.Click(mnu)
                                             ' The tab can be Nothing while the window is built,
                                             ' and ?. makes a missing form count as not ready
                                             ' rather than throwing.
                                             Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmGraph)()?.ActiveGraphTab IsNot Nothing)
                                             Dim g = MainWindow.OpenForm(Of frmGraph)()
                                             Assert.True(g.Visible)
                                             Assert.Equal(0, g.ActiveGraphTab.Series.Count)
                                             g.Close()
                                             ' Waits for the window to be gone, so the next pass's
                                             ' OpenForm lookup cannot return this closed one.
                                             Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmGraph)() Is Nothing)
                                         Next
                                     End Function)
    End Sub

End Class
