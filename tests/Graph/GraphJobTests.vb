' Runs clsGraph jobs end to end against a temporary SQLite project. Each test builds the project
' with CreateProject, opens its Data1 table with OpenTable, and hosts the job through
' RunWithProject, which calls RunSta. RunSta installs a QueueContext so awaits resume on its STA
' thread. It then pumps window messages and posted continuations until the job's task completes.
' Its watch timer records and closes any modal dialog. After each job every open form is disposed
' and the shared GraphForm and ExpertMode are reset, so no test inherits windows from an earlier
' one. DeleteProject removes the file once the job has finished, even when it failed.
Imports System.IO
Imports System.Threading
Imports Xunit
Imports ZedGraph
Imports WRDB.Data
Imports WRDB.Graph

''' <summary>
''' Graph jobs as the other parts start them (clsGraph on a WRDB project table), against a SQLite
''' project built with WRDB.Data's classes; the window runs on an STA thread under Xvfb.
''' </summary>
Public Class GraphJobTests

    ''' <summary>
    ''' Days and DOValues are index-aligned with the rows CreateProject inserts. On Days(i), ST1 has
    ''' DO DOValues(i) and temperature 10+i, and ST2 has temperature 20+2i. The tests check plotted
    ''' points against these numbers.
    ''' </summary>
    Private Shared ReadOnly Days As Date() = {#1/2/2020 10:00#, #1/5/2020 8:30#, #1/9/2020 14:00#, #1/20/2020#}
    Private Shared ReadOnly DOValues As Double() = {8.5, 7.25, 6.0, 9.0}

    ''' <summary>Runs Job on an STA thread, pumping messages until its task ends (the dialogs it shows go into Shown, if given, instead of failing it).</summary>
    Friend Shared Sub RunSta(Job As Func(Of Task), Optional Shown As List(Of String) = Nothing)
        ' Holds an exception from the worker thread so it can be rethrown on the test thread,
        ' where xUnit reports it.
        Dim err As Exception = Nothing
        ' Keeps the process-wide AutoInstall value so the Finally block can restore it for later
        ' tests.
        Dim AutoInstall As Boolean = True
        Dim t As New Thread(Sub()
                                Try
                                    ' Awaits come back to this thread through a context it pumps (Mono's own WinForms context
                                    ' posts to the thread that first made a control, maybe an earlier test's, now ended).
                                    AutoInstall = WindowsFormsSynchronizationContext.AutoInstall
                                    ' With AutoInstall off, creating the first control does not
                                    ' replace the QueueContext installed next. That replacement
                                    ' would send continuations somewhere this loop never pumps.
                                    WindowsFormsSynchronizationContext.AutoInstall = False
                                    Dim ctx As New QueueContext
                                    SynchronizationContext.SetSynchronizationContext(ctx)
                                    ' A message box or error dialog would wait for a user: it is noted and closed.
                                    Dim dialogs As List(Of String) = If(Shown, New List(Of String))
                                    ' Polls every 300 ms. Closing a modal form here returns the
                                    ' ShowDialog call the job is blocked on. The note records the
                                    ' form type, title, the text of all child controls and any
                                    ' exception-typed fields, so an error dialog's exception
                                    ' appears in a failure message.
                                    Dim watch As New System.Windows.Forms.Timer With {.Interval = 300}
                                    AddHandler watch.Tick, Sub()
                                                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                                                   dialogs.Add($"{f.GetType.Name}: {f.Text} {AllText(f)} {String.Join(" ", f.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Where(Function(fi) GetType(Exception).IsAssignableFrom(fi.FieldType)).Select(Function(fi) fi.GetValue(f)?.ToString))}")
                                                                   f.Close()
                                                               Next
                                                           End Sub
                                    watch.Start()
                                    ' Job() runs synchronously up to its first incomplete await.
                                    ' The rest arrives through ctx.Post, so the loop must keep
                                    ' calling ctx.Run or the task never completes.
                                    Dim tsk As Task = Job()
                                    Dim limit As Date = Now.AddSeconds(60)
                                    ' Each pass handles window messages and timers, then drains
                                    ' posted continuations, then sleeps 5 ms so the wait does not
                                    ' spin a core.
                                    Do Until tsk.IsCompleted OrElse Now > limit
                                        Application.DoEvents()
                                        ctx.Run()
                                        Thread.Sleep(5)
                                    Loop
                                    ' Lists the dialogs that were noted, since a job that hangs
                                    ' has usually been stopped by one.
                                    If Not tsk.IsCompleted Then Throw New TimeoutException("The graph job did not end. Dialogs shown: " & String.Join(vbCrLf, dialogs))
                                    watch.Stop()
                                    ' GetResult rethrows the job's own exception rather than an
                                    ' AggregateException.
                                    tsk.GetAwaiter.GetResult()
                                    ' Without a Shown list, any dialog fails the test. With one,
                                    ' the caller asserts on the dialogs itself.
                                    Assert.True(Shown IsNot Nothing OrElse dialogs.Count = 0, "Dialogs shown: " & String.Join(vbCrLf, dialogs))
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    ' Runs even when the job failed. Every remaining form is
                                    ' disposed and the shared state is reset so the next RunSta
                                    ' starts without windows or ExpertMode.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                        f.Dispose()
                                    Next
                                    GraphForm = Nothing
                                    ExpertMode = False
                                    WindowsFormsSynchronizationContext.AutoInstall = AutoInstall
                                End Try
                            End Sub)
        ' WinForms windows and their modal dialogs expect a single-threaded apartment.
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        ' err.ToString becomes the message so the worker thread's stack trace is kept in the
        ' report.
        If err IsNot Nothing Then Throw New Exception(err.ToString, err)
    End Sub

    ''' <summary>
    ''' Post only enqueues. Nothing runs until Run is called on the pumping STA thread, so every
    ''' posted continuation runs there, in posting order.
    ''' </summary>
    Private Class QueueContext
        Inherits SynchronizationContext

        ''' <summary>
        ''' A concurrent queue, because awaited work may complete and post from thread-pool threads
        ''' while Run is draining.
        ''' </summary>
        Private ReadOnly Posted As New Concurrent.ConcurrentQueue(Of Action)

        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            Posted.Enqueue(Sub() d(state))
        End Sub

        Friend Sub Run()
            Dim a As Action = Nothing
            ' Drains until empty, including actions that the drained actions post during this same
            ' call.
            Do While Posted.TryDequeue(a)
                a()
            Loop
        End Sub

    End Class

    ''' <summary>
    ''' Gathers the text of all descendant controls for the dialog notes. Each child gives its own
    ''' text followed by its children's, trimmed, and empty results are dropped. For example, a
    ''' label "Failed" and a button "OK" give "Failed | OK".
    ''' </summary>
    Private Shared Function AllText(c As Control) As String
        Return String.Join(" | ", c.Controls.Cast(Of Control).Select(Function(x) (x.Text & " " & AllText(x)).Trim).Where(Function(t) t <> ""))
    End Function

    ''' <summary>Runs Job on an STA thread with the test project open, then deletes the project.</summary>
    Friend Shared Sub RunWithProject(Job As Func(Of clsProject, Task), Optional Shown As List(Of String) = Nothing)
        ' A fresh GUID name per call, so repeated or concurrent runs never share a project file.
        Dim fn As String = Path.Combine(Path.GetTempPath, $"wrdbgraph_{Guid.NewGuid:N}.sdb")
        Try
            ' The Using block disposes the project before Finally deletes its files. The files are
            ' deleted even when CreateProject or the job throws.
            Using Project As clsProject = CreateProject(fn)
                RunSta(Function() Job(Project), Shown)
            End Using
        Finally
            DeleteProject(fn)
        End Try
    End Sub

    ''' <summary>A SQLite project with working table Data1 (DO at ST1 on four days, temperature at ST1 and ST2, DO by depth at ST3) and stations ST1, ST2 on branch B1.</summary>
    Friend Shared Function CreateProject(fn As String) As clsProject
        Dim Project As New clsProject
        Assert.True(Project.CreateTempProject(clsDB.enumDBType.SQLite, fn))
        Project.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
        Assert.True(Project.DB.CreateDatabase(""))
        Assert.True(Project.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
        Dim tbl As New clsWRDBTable(Project, "Data1")
        ' Inserts three records per day, twelve in all. The values pass through CSng, so the tests
        ' compare Y values to 4 decimals.
        For i As Integer = 0 To Days.Length - 1
            Assert.True(tbl.InsertRecord(New clsDataRecord("ST1", Days(i), "DO", CSng(DOValues(i)))))
            Assert.True(tbl.InsertRecord(New clsDataRecord("ST1", Days(i), "TEMP", CSng(10 + i))))
            Assert.True(tbl.InsertRecord(New clsDataRecord("ST2", Days(i), "TEMP", CSng(20 + 2 * i))))
        Next
        ' Depth profile at ST3 on the second day, width profile there on the third.
        For d As Integer = 0 To 2
            ' DOZ values 8, 7 and 6 at depths 0, 1 and 2 m, all at the one time Days(1).
            Assert.True(tbl.InsertRecord(New clsDataRecord("ST3", Days(1), "DOZ", CSng(8 - d), _DepthM:=CSng(d))))
        Next
        ' Inserted with 75% first. The width test expects 25 then 75, so the order it sees is not
        ' the insertion order.
        Assert.True(tbl.InsertRecord(New clsDataRecord("ST3", Days(2), "DOW", 6.0F, _LEWPct:=75.0F)))
        Assert.True(tbl.InsertRecord(New clsDataRecord("ST3", Days(2), "DOW", 5.0F, _LEWPct:=25.0F)))
        ' Commits the inserts before the table is closed, so later clsTable readers of the file
        ' see them.
        tbl.EndTransaction(clsWRDBTable.enumEndTransaction.Commit)
        tbl.Close()
        ' Stations on branch B1 at river miles 10 (ST1) and 5 (ST2).
        Assert.True(Project.CreateTable(clsProject.enumTableTypes.Stations))
        Dim sta As String = Project.FullTableName(clsProject.enumTableTypes.Stations)
        ' ST1 is upstream at river mile 10 and ST2 at mile 5. Both are on branch B1, which the
        ' profile tests plot along.
        For Each row In {"'ST1','Upper','B1',10", "'ST2','Lower','B1',5"}
            Project.DB.ExecuteNonQuery($"INSERT INTO {sta} (Station_ID,Station_Name,Branch_ID,River_Mile) VALUES ({row})")
        Next
        Return Project
    End Function

    Friend Shared Sub DeleteProject(fn As String)
        ' Pooled SQLite connections can keep the file open, so they are cleared before deleting.
        Global.System.Data.SQLite.SQLiteConnection.ClearAllPools()
        ' The fn & "*" pattern also catches companion files named after the database, such as
        ' journals. Each delete swallows its error so cleanup never hides the test's own result.
        For Each f In Directory.GetFiles(Path.GetDirectoryName(fn), Path.GetFileName(fn) & "*")
            Try
                File.Delete(f)
            Catch
            End Try
        Next
    End Sub

    Friend Shared Function OpenTable(Project As clsProject) As clsTable
        ' Each call returns a new clsTable bound to the project. Tests that need a measured and a
        ' simulated table call it twice.
        Dim tbl As New clsTable("", False)
        Assert.True(tbl.CreateWRDB6Table(Project))
        tbl.TableName = "Data1"
        Return tbl
    End Function

    <Fact>
    Public Sub DatabaseFile_OpensWithTheDriverOfItsExtension()
        Dim fn As String = Path.Combine(Path.GetTempPath, $"wrdbgraph_{Guid.NewGuid:N}.sdb")
        ' An empty .fdb file beside the project. Only its extension matters to the driver choice
        ' being tested.
        Dim fdb As String = Path.ChangeExtension(fn, ".fdb")
        Dim Shown As New List(Of String)
        Try
            CreateProject(fn).Dispose()
            File.WriteAllText(fdb, "")
            RunSta(Function()
                       ' A WRDB project file (.sdb) opens through SQLite and its table has the import fields.
                       Dim tbl As New clsTable("", False)
                       Assert.True(tbl.CreateDatabaseFileTable(fn, "Data1"))
                       Assert.IsType(Of clsDBSQLite)(tbl.WRDBProject.DB)
                       ' A Firebird file asks for the Firebird provider (none here: the program says so), never Access.
                       Dim fb As New clsTable("", False)
                       ' Expected to fail because no Firebird provider is present. The program's
                       ' message about that is the one dialog asserted at 438.
                       Assert.False(fb.CreateDatabaseFileTable(fdb, ""))
                       Assert.False(TypeOf fb.WRDBProject.DB Is clsDBAccess)
                       Return Task.CompletedTask
                   End Function, Shown)
            Assert.Single(Shown)
        Finally
            DeleteProject(fn)
            File.Delete(fdb)
        End Try
    End Sub

    <Fact>
    Public Sub TimeSeries_OfAProjectTable_DrawsItsPoints()
        RunWithProject(Async Function(Project)
                   Dim g As New clsGraph
                   ' ShowTable creates the graph window that GraphForm refers to, so tests read
                   ' tabs and series through GraphForm after this call.
                   Assert.True(Await g.ShowTable(OpenTable(Project), enumGraphType.TimeSeries, True))
                   ' As WRDB's calculation preview adds its series: symbols and line, with a note.
                   Assert.True(Await g.AddSeries("ST1", "DO", True, True, "Preview"))
                   Dim tab As clsGraphTab = GraphForm.ActiveGraphTab
                   Assert.Equal(enumGraphType.TimeSeries, tab.GraphType)
                   Assert.Single(tab.Series)
                   Dim curve As LineItem = tab.Series(0).ZedCurve
                   Assert.Equal(Days.Length, curve.NPts)
                   For i As Integer = 0 To Days.Length - 1
                       ' X values are OLE Automation dates of Days. Y values compare to 4 decimals
                       ' because the values were stored as Single.
                       Assert.Equal(Days(i).ToOADate, curve.Points(i).X, 6)
                       Assert.Equal(DOValues(i), curve.Points(i).Y, 4)
                   Next
                   Assert.Contains(curve, tab.Zed.GraphPane.CurveList)
                   Assert.Equal(AxisType.Date, tab.Zed.GraphPane.XAxis.Type)
                   ' The window's series list shows it, and the graph draws.
                   Assert.Equal(1, GraphForm.lstSeries.Items.Count)
                   Using bmp As Image = tab.Zed.GraphPane.GetImage
                       Assert.True(bmp.Width > 0)
                   End Using
                   ' A station without that PCode adds nothing.
                   Assert.False(Await g.AddSeries("ST2", "DO", True, True, ""))
                   Assert.Single(tab.Series)
               End Function)
    End Sub

    <Fact>
    Public Sub SummaryStatistics_ListEachLineOfASeries_CountingEveryValueAtOneTime()
        RunWithProject(Async Function(Project)
                   Dim g As New clsGraph
                   Assert.True(Await g.ShowTable(OpenTable(Project), enumGraphType.TimeSeries, True))
                   ' DO at three depths at ST3, all at one time: 8, 7 and 6.
                   Assert.True(Await g.AddSeries("ST3", "DOZ", True, True, ""))
                   ' View > Summary Statistics, as its menu item raises it.
                   GetType(frmGraph).GetMethod("mnuView_DropDownItemClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                       Invoke(GraphForm, {GraphForm.mnuView, New ToolStripItemClickedEventArgs(GraphForm.mnuViewStats)})
                   ' Reads the child lines of the first station node in the statistics tree.
                   ' Counting all three depths at the one time gives Count 3 and mean (8+7+6)/3 =
                   ' 7.
                   Dim lines = StatsForm.tvStats.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray
                   Assert.Equal("Station: ST3", lines(0))
                   Assert.Contains("Count: 3", lines)
                   Assert.Contains($"Mean Value: {7:N3}", lines)
               End Function)
    End Sub

    <Fact>
    Public Sub OtherGraphTypes_OfAProjectTable_PlotTheirPositions()
        RunWithProject(Async Function(Project)
                   Dim g As New clsGraph
                   Dim tbl As clsTable = OpenTable(Project)
                   ' Probability (as WRDB's low-flow plot): plotting positions rank/(n+1) of the sorted values, and a fitted line.
                   Assert.True(Await g.ShowTable(tbl, enumGraphType.Probability, True))
                   Assert.True(Await g.AddSeries("ST1", "DO", enumProbOption.LessThan_Incr, enumProbFit.Normal, "Low flow"))
                   Dim tab As clsGraphTab = GraphForm.ActiveGraphTab
                   Dim prob As LineItem = tab.Series(0).ZedCurve
                   ' With n = 4, the sorted DO values 6, 7.25, 8.5 and 9 sit at positions 1/5 to
                   ' 4/5, that is 0.2, 0.4, 0.6 and 0.8.
                   Dim sorted As Double() = DOValues.OrderBy(Function(v) v).ToArray
                   For i As Integer = 0 To 3
                       Assert.Equal((i + 1) / 5.0, prob.Points(i).X, 9)
                       Assert.Equal(sorted(i), prob.Points(i).Y, 4)
                   Next
                   ' The second series is the fitted Normal line, marked as a calculated series.
                   Assert.Equal(2, tab.Series.Count)
                   Assert.True(tab.Series(1).IsCalc AndAlso tab.Series(1).ZedCurve.NPts > 0)

                   ' Flow (load) duration: values from highest down at exceedance 100 rank/(n+1).
                   ExpertMode = True  ' no confirmation before the series go
                   Assert.True(Await GraphForm.ChangeGraphType(enumGraphType.FlowDuration))
                   Assert.Empty(tab.Series)
                   Assert.True(Await g.AddSeries("ST2", "TEMP", True, False, ""))
                   Dim dur As LineItem = tab.Series(0).ZedCurve
                   ' With n = 4, exceedance 100·rank/5 gives 20, 40, 60 and 80. The ST2
                   ' temperatures run from the highest, 26, down to 20.
                   Assert.Equal({20.0, 40.0, 60.0, 80.0}, Enumerable.Range(0, 4).Select(Function(i) Math.Round(dur.Points(i).X, 6)).ToArray)
                   Assert.Equal({26.0, 24.0, 22.0, 20.0}, Enumerable.Range(0, 4).Select(Function(i) dur.Points(i).Y).ToArray)

                   ' Scatter: X and Y series paired by date.
                   Assert.True(Await GraphForm.ChangeGraphType(enumGraphType.Scatter))
                   Assert.True(Await g.AddSeries("ST1", "DO", True, False, ""))
                   ' The X series is set after adding, and GetData reloads the curve. Day i then
                   ' pairs ST2 temperature 20+2i with DOValues(i).
                   Dim sc As clsSeriesScatter = CType(tab.Series(0), clsSeriesScatter)
                   sc.StationIDX = "ST2" : sc.PCodeX = "TEMP"
                   Assert.True(Await sc.GetData(CancellationToken.None))
                   Assert.Equal(4, sc.ZedCurve.NPts)
                   For i As Integer = 0 To 3
                       Assert.Equal(20.0 + 2 * i, sc.ZedCurve.Points(i).X, 4)
                       Assert.Equal(DOValues(i), sc.ZedCurve.Points(i).Y, 4)
                   Next

                   ' Histogram: percent of the values in each of 8 equal intervals from 20 to 26.
                   Assert.True(Await GraphForm.ChangeGraphType(enumGraphType.Histogram))
                   Assert.True(Await g.AddSeries("ST2", "TEMP", False, True, ""))
                   Dim hist As LineItem = tab.Series(0).ZedCurve
                   ' The range 20–26 splits into 8 intervals of 0.75. The values 20, 22, 24 and 26
                   ' fall in intervals 0, 2 (2/0.75≈2.7), 5 (4/0.75≈5.3) and 7 (the top edge),
                   ' each 25% of the values. The test reads each interval's height at point 4i+1,
                   ' and point 31 is the right edge at 26.
                   Assert.Equal({25.0, 0, 25.0, 0, 0, 25.0, 0, 25.0}, Enumerable.Range(0, 8).Select(Function(i) Math.Round(hist.Points(4 * i + 1).Y, 6)).ToArray)
                   Assert.Equal(26.0, hist.Points(31).X, 6)
               End Function)
    End Sub

    <Fact>
    Public Sub GraphFile_SavesTablesAndSeries_AndItsFormatLoadsBack()
        Dim gf As String = Path.Combine(Path.GetTempPath, $"wrdbgraph_{Guid.NewGuid:N}.graph")
        Try
            RunWithProject(Async Function(Project)
                   Dim g As New clsGraph
                   Assert.True(Await g.ShowTable(OpenTable(Project), enumGraphType.TimeSeries, True))
                   Assert.True(Await g.AddSeries("ST1", "DO", True, True, ""))
                   Dim tab As clsGraphTab = GraphForm.ActiveGraphTab
                   tab.GraphOptions.AutoGraphTitle = False
                   tab.GraphOptions.GraphTitle = "Dissolved oxygen at ST1"
                   tab.GraphOptions.LegendVisible = False
                   ' The save is checked in the INI file's sections and keys. The title and legend
                   ' are then changed so that LoadSettings has to restore the saved values.
                   Assert.True(GraphForm.SaveSettings(gf, False, False))

                   Dim ini As New clsIniFile(gf, True)
                   Assert.Equal("1", ini.GetKeyText("Tables", "NumTables", ""))
                   Assert.Equal("Data1", ini.GetKeyText("Table0", "TableName", ""))
                   Assert.Equal("ST1", ini.GetKeyText("Graph0-Series0", "StationID", ""))
                   Assert.Equal("DO", ini.GetKeyText("Graph0-Series0", "PCode", ""))

                   tab.GraphOptions.GraphTitle = "changed"
                   tab.GraphOptions.LegendVisible = True
                   Assert.True(Await GraphForm.LoadSettings(gf, True, False, Nothing))
                   ' Refetched after loading, since the settings are checked on the active tab as
                   ' it stands after LoadSettings.
                   tab = GraphForm.ActiveGraphTab
                   Assert.Equal("Dissolved oxygen at ST1", tab.GraphOptions.GraphTitle)
                   Assert.False(tab.GraphOptions.LegendVisible)
                           End Function)
        Finally
            If File.Exists(gf) Then File.Delete(gf)
        End Try
    End Sub

    <Fact>
    Public Sub ProfileAndDepthGraphs_PlotByRiverMileAndDepth()
        RunWithProject(Async Function(Project)
                           Dim g As New clsGraph
                           Dim tbl As clsTable = OpenTable(Project)
                           Assert.True(Await g.ShowTable(tbl, enumGraphType.Profile, True))
                           Dim tab As clsGraphTab = GraphForm.ActiveGraphTab
                           tab.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile
                           ' Longitudinal profile of branch B1 on the first day: temperature at each station's river mile.
                           Assert.True(Await tab.AddSeries(tbl, "B1", "TEMP", Days(0), enumTimeWindow.None, enumAggregationPeriod.None, "", "", "",
                                                           clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing, "", "", False, CancellationToken.None))
                           ' On the first day ST2 (mile 5) reads 20 and ST1 (mile 10) reads 10.
                           ' The points are sorted by X because the test does not rely on the
                           ' curve's order.
                           Dim prof = Enumerable.Range(0, tab.Series(0).ZedCurve.NPts).Select(Function(i) tab.Series(0).ZedCurve.Points(i)).OrderBy(Function(p) p.X).ToList
                           Assert.Equal({5.0, 10.0}, prof.Select(Function(p) p.X).ToArray)
                           Assert.Equal({20.0, 10.0}, prof.Select(Function(p) p.Y).ToArray)

                           ' Depth profile at ST3 on the second day: values against depth.
                           ExpertMode = True
                           Assert.True(Await GraphForm.ChangeGraphType(enumGraphType.Depth))
                           Assert.True(Await tab.AddSeries(tbl, "ST3", "DOZ", Days(1), enumTimeWindow.None, enumAggregationPeriod.None, "", "", "",
                                                           clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing, "", "", False, CancellationToken.None))
                           Dim dep As LineItem = tab.Series(0).ZedCurve
                           ' A depth graph puts the value on X and the depth on Y.
                           Assert.Equal({8.0, 7.0, 6.0}, Enumerable.Range(0, dep.NPts).Select(Function(i) dep.Points(i).X).ToArray)
                           Assert.Equal({0.0, 1.0, 2.0}, Enumerable.Range(0, dep.NPts).Select(Function(i) dep.Points(i).Y).ToArray)
                           ' Width profile at ST3 on the third day: values by percent of the width, in order.
                           Assert.True(Await GraphForm.ChangeGraphType(enumGraphType.Width))
                           Assert.True(Await tab.AddSeries(tbl, "ST3", "DOW", Days(2), enumTimeWindow.None, enumAggregationPeriod.None, "", "", "",
                                                           clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing, "", "", False, CancellationToken.None))
                           Dim wid As LineItem = tab.Series(0).ZedCurve
                           Assert.Equal({25.0, 75.0}, Enumerable.Range(0, wid.NPts).Select(Function(i) wid.Points(i).X).ToArray)
                           Assert.Equal({5.0, 6.0}, Enumerable.Range(0, wid.NPts).Select(Function(i) wid.Points(i).Y).ToArray)
                       End Function)
    End Sub

    <Fact>
    Public Sub PCodeTable_OfAllStations_ListsThePCodesWithData()
        RunWithProject(Async Function(Project)
                           Assert.True(Project.CreateTable(clsProject.enumTableTypes.PCodes))
                           Dim pc As String = Project.FullTableName(clsProject.enumTableTypes.PCodes)
                           For Each row In {"'DO','Dissolved Oxygen','mg/L'", "'TEMP','Temperature','deg C'"}
                               Project.DB.ExecuteNonQuery($"INSERT INTO {pc} (PCode,Anal_Name,Units) VALUES ({row})")
                           Next
                           ' No station selected asks for the PCodes of every station.
                           Dim dt As DataTable = Await OpenTable(Project).GetPCodeTable(New List(Of String))
                           Assert.Equal({"DO", "TEMP"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray)
                           Assert.Equal("Dissolved Oxygen", dt.Rows(0)(1))
                           dt = Await OpenTable(Project).GetPCodeTable(New List(Of String) From {"ST2"})
                           Assert.Equal({"TEMP"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray)
                       End Function)
    End Sub

    ''' <summary>Pumps messages until Done holds (at most 10 s): for the window's Async Sub handlers, which nothing awaits.</summary>
    Friend Shared Sub PumpUntil(Done As Func(Of Boolean))
        ' Returns silently at the 10 s limit. Callers assert afterwards, so a timeout shows up as
        ' a failed assertion.
        Dim limit As Date = Now.AddSeconds(10)
        Do Until Done() OrElse Now > limit
            Application.DoEvents()
            ' Drains the QueueContext only when RunSta installed one on this thread.
            TryCast(SynchronizationContext.Current, QueueContext)?.Run()
            Thread.Sleep(10)
        Loop
    End Sub

    <Fact>
    Public Sub ProfileAnimation_StepsTheProfileThroughTheDates()
        RunWithProject(Async Function(Project)
                           Dim g As New clsGraph
                           Dim tbl As clsTable = OpenTable(Project)
                           Assert.True(Await g.ShowTable(tbl, enumGraphType.Profile, True))
                           Dim tab As clsGraphTab = GraphForm.ActiveGraphTab
                           tab.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile
                           tab.AnimationInfo.TimeWindow = enumTimeWindow._1_Day
                           Assert.True(Await tab.AddSeries(tbl, "B1", "TEMP", Days(0), enumTimeWindow._1_Day, enumAggregationPeriod.None, "", "", "",
                                                           clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing, "", "", False, CancellationToken.None))
                           GraphForm.ResetAnimationLimits()
                           ' The limits are set through work that nothing awaits, so the test
                           ' pumps until MaxDate reaches the last day.
                           PumpUntil(Function() tab.AnimationInfo.MaxDate = Days(3))
                           Assert.Equal(Days(0), tab.AnimationInfo.MinDate)

                           ' The map window moves the track bar: the profile shows the third day (ST2 24, ST1 12).
                           Dim span As Double = Days(3).Subtract(Days(0)).TotalMinutes
                           ' The position is the fraction of the Days(0)–Days(3) span, scaled to
                           ' the track bar's Maximum. Days(2) is 172 of 422 hours in, about 0.41.
                           GraphForm.SetAnimationTrackbar(CInt(Days(2).Subtract(Days(0)).TotalMinutes / span * GraphForm.trkAnim.Maximum))
                           Dim curve As LineItem = tab.Series(0).ZedCurve
                           ' Waits until the curve has left the first day's values. With a 1-day
                           ' window the third day then shows ST2 at 24 and ST1 at 12.
                           PumpUntil(Function() curve.NPts = 2 AndAlso curve.Points(0).Y <> 20)
                           Assert.Equal({24.0, 12.0}, Enumerable.Range(0, 2).Select(Function(i) curve.Points(i)).OrderBy(Function(pt) pt.X).Select(Function(pt) pt.Y).ToArray)

                           ' Play: each tick of the animation timer steps the date on by one step of the track bar.
                           Dim d As Date = tab.AnimationInfo.DateTime
                           ' View > Animate, as its menu item raises it.
                           GetType(frmGraph).GetMethod("mnuView_DropDownItemClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                               Invoke(GraphForm, {GraphForm.mnuView, New ToolStripItemClickedEventArgs(GraphForm.mnuViewAnimate)})
                           ' Waits for the animation timer to advance the date, then pauses so the
                           ' timer stops before cleanup.
                           PumpUntil(Function() tab.AnimationInfo.DateTime > d)
                           GraphForm.tbAnimPauseClick()
                           Assert.True(tab.AnimationInfo.DateTime > d)
                       End Function)
    End Sub

End Class
