Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports GMap.NET
Imports WRDB.Download
Imports Xunit

''' <summary>
''' The download window as a user drives it, against the web-services stand-in: choose a source and dates, drag an
''' area on the map, pick a network, stations and parameters, press Download.
''' </summary>
<Collection("WebServices")>
Public Class DownloadFormTests

    Public Sub New(fx As WebServicesFixture)
    End Sub

    Private Shared Sub RunSta(act As Action)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
                                    act()
                                Catch ex As Exception
                                    err = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Runs the form's await continuations on the test's UI thread. Mono's WinForms context marshals through one
    ''' control made on the first thread that used it, which may be another test's finished thread.
    ''' </summary>
    Private Class UIThreadContext
        Inherits SynchronizationContext
        Public ReadOnly Queue As New Concurrent.ConcurrentQueue(Of Tuple(Of SendOrPostCallback, Object))
        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            Queue.Enqueue(Tuple.Create(d, state))
        End Sub
        Public Sub RunPending()
            Dim item As Tuple(Of SendOrPostCallback, Object) = Nothing
            Do While Queue.TryDequeue(item)
                item.Item1.Invoke(item.Item2)
            Loop
        End Sub
    End Class

    Private Shared Sub WaitUntil(cond As Func(Of Boolean), what As String, Optional Dialogs As List(Of String) = Nothing, Optional State As Func(Of String) = Nothing)
        Dim sw = Stopwatch.StartNew
        Do Until cond()
            If sw.Elapsed.TotalSeconds > 30 Then Throw New TimeoutException(what & If(Dialogs Is Nothing, "", " " & String.Join(" / ", Dialogs)) & If(State Is Nothing, "", " " & State()))
            Application.DoEvents()
            TryCast(SynchronizationContext.Current, UIThreadContext)?.RunPending()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Waits until cond holds: pumping for the window on its own (WithWindow); awaiting for a dialog of the main window,
    ''' whose answer may start inside a DoEvents of the window's own handler (ShowProgress), which a pumping wait would hold.
    ''' </summary>
    Private Shared Async Function Until(frm As Form, cond As Func(Of Boolean), what As String) As Task
        If Not frm.Modal Then
            WaitUntil(cond, what)
            Return
        End If
        Await MainWindow.Until(cond, 30, what)
    End Function

    ''' <summary>A Friend control of the form (the designer's WithEvents properties).</summary>
    Private Shared Function Ctl(Of T)(frm As Form, Name As String) As T
        Return CType(frm.GetType.GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm), T)
    End Function

    Private Shared Sub Mouse(map As Control, Method As String, p As Point, Optional Button As MouseButtons = MouseButtons.Left)
        map.GetType.GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(map, {New MouseEventArgs(Button, 1, p.X, p.Y, 0)})
    End Sub

    ''' <summary>
    ''' Opens the download window (for Project; Nothing: on its own, as WRDBDownload.exe opens it) on a new UI thread and
    ''' runs body with it shown. Every modal dialog is handed to Answer (Cancel when it gives Nothing); the titles are given back.
    ''' </summary>
    Private Shared Function WithWindow(Project As WRDB.Data.clsProject, TempPath As String, body As Action(Of frmDownload), Optional Answer As Action(Of Form) = Nothing) As List(Of String)
        Dim Dialogs As New List(Of String)
        RunSta(Sub()
                   Using frm As New frmDownload(Project, TempPath)
                       SynchronizationContext.SetSynchronizationContext(New UIThreadContext)
                       frm.Show()
                       Dim tmr As New Windows.Forms.Timer With {.Interval = 200}
                       Dim Seen As New HashSet(Of Form)
                       ' the answers' awaits (FillFileDialog) come back to the timer: no WaitUntil runs while their dialog is modal
                       Dim Answers As New UIThreadContext
                       AddHandler tmr.Tick, Sub()
                                                Dim Current = SynchronizationContext.Current
                                                SynchronizationContext.SetSynchronizationContext(Answers)
                                                Answers.RunPending()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                                    If f Is frm OrElse Not f.Modal OrElse Not Seen.Add(f) Then Continue For
                                                    Dialogs.Add(f.Text & String.Join(" ", f.Controls.Find("txtErrorMsg", True).Select(Function(c) ": " & c.Text)))
                                                    If Answer Is Nothing Then f.DialogResult = DialogResult.Cancel Else Answer(f)
                                                Next
                                                SynchronizationContext.SetSynchronizationContext(Current)
                                            End Sub
                       tmr.Start()
                       body(frm)
                       tmr.Stop()
                   End Using
               End Sub)
        Return Dialogs
    End Function

    ''' <summary>
    ''' Picks Source once the source the window opens with has loaded (else the end of its loading lists the stations
    ''' again, after the area is drawn) and waits until Source has loaded.
    ''' </summary>
    Private Shared Async Function PickSource(frm As frmDownload, Source As clsWebProvider.enumProviderType) As Task
        Dim lbl = Ctl(Of Label)(frm, "lblDataSource")
        Await Until(frm, Function() lbl.Text = clsWebProvider.GetWebProvider(frm.lstDataSource.SelectedIndex).Description, "first data source")
        frm.lstDataSource.SelectedIndex = Source
        Await Until(frm, Function() lbl.Text = clsWebProvider.GetWebProvider(Source).Description, "data source")
    End Function

    ''' <summary>Presses Set Area of Interest and drags an area around Atlanta on the map; gives the map back.</summary>
    Private Shared Function DragArea(frm As frmDownload) As GMap.NET.WindowsForms.GMapControl
        Dim map = Ctl(Of GMap.NET.WindowsForms.GMapControl)(frm, "Map")
        map.Zoom = 9
        map.Position = New PointLatLng(33.75, -84.4)
        Ctl(Of Button)(frm, "btnSetAOI").PerformClick()
        Mouse(map, "OnMouseDown", map.FromLatLngToLocal(New PointLatLng(33.9, -84.6)))
        Mouse(map, "OnMouseMove", map.FromLatLngToLocal(New PointLatLng(33.6, -84.2)))
        Mouse(map, "OnMouseUp", map.FromLatLngToLocal(New PointLatLng(33.6, -84.2)))
        Return map
    End Function

    ''' <summary>
    ''' As a user does in the download window: picks Source and the year 2020 (or the days from FirstDay to LastDay),
    ''' drags an area around Atlanta on the map, checks Network where the source lists networks, waits for the Stations
    ''' stations and Parameters parameters (all checked), presses Download and waits until the window has cleared its
    ''' lists (the download has ended).
    ''' </summary>
    Private Shared Async Function PickAndDownload(frm As frmDownload, Source As clsWebProvider.enumProviderType, Network As String, Stations As Integer, Parameters As Integer,
                                       Optional FirstDay As Date = #1/1/2020#, Optional LastDay As Date = #12/31/2020#) As Task
        Await PickSource(frm, Source)
        frm.dtStart.Value = FirstDay
        frm.dtEnd.Value = LastDay
        Dim map = DragArea(frm)

        If Network IsNot Nothing Then
            Dim lvNetworks = Ctl(Of ListView)(frm, "lvNetworks")
            Await Until(frm, Function() lvNetworks.Visible AndAlso lvNetworks.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = Network), "networks")
            lvNetworks.Items.Cast(Of ListViewItem).First(Function(i) i.Text = Network).Checked = True
        End If
        Await Until(frm, Function() frm.lvStations.Items.Count = Stations, "stations")
        Assert.Equal(Stations, map.Overlays(1).Markers.Count)

        Dim tabs = Ctl(Of TabControl)(frm, "tabSelect")
        tabs.SelectedTab = Ctl(Of TabPage)(frm, "TabPageParameters")
        Await Until(frm, Function() frm.lvParameters.Items.Count = Parameters AndAlso frm.lvParameters.Visible, "parameters")
        Dim btnOK = Ctl(Of Button)(frm, "btnOK")
        Await Until(frm, Function() btnOK.Enabled, "Download enabled")
        btnOK.PerformClick()
        Await Until(frm, Function() frm.lvStations.Items.Count = 0, "download")
    End Function

    ' Waits for WRDB.Data's GetControlValue to stop adding a blank item to an empty ListBox (it reads a "_Items" list
    ' SetControlValue never writes for one): the blank project is then selected and opening it throws.
    <Fact>
    Public Sub DownloadWindow_WritesTheFilesTheMainWindowReads()
        Dim TempPath = Path.Combine(Path.GetTempPath, "WRDBDl" & Guid.NewGuid.ToString("N"))
        ' An empty workspace: no WRDB projects to list (and open) on the WRDB tab.
        Directory.CreateDirectory(Path.Combine(TempPath, "Workspace"))
        WRDB.Data.ApplicationSettings.SetTempWorkspacePath(Path.Combine(TempPath, "Workspace"))
        Try
            ' The stand-alone Save As is answered Cancel.
            Dim Dialogs = WithWindow(Nothing, TempPath, Sub(frm)
                                                            Assert.Equal(11, frm.lstDataSource.Items.Count)
                                                            PickAndDownload(frm, clsWebProvider.enumProviderType.WQP, "STORET", 2, 3).GetAwaiter.GetResult()
                                                            Assert.Equal(2, frm.StationCount)
                                                            Assert.Equal(4, frm.DataCount)
                                                        End Sub)

            Assert.Equal({"Save Downloaded Data"}, Dialogs.ToArray)
            Dim Data = File.ReadAllLines(Path.Combine(TempPath, "Data.txt"))
            Assert.Equal("Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Depth_M" & vbTab & "CCode" & vbTab & "SCode" & vbTab & "LCode" & vbTab & "RCode" & vbTab & "Result", Data(0))
            ' PCodes are written upper-cased, as the project's IDs are.
            Assert.Equal({"21GAEPD-1001|03/04/2020 10:30:00|TEMPERATURE, WATER; DEG C|14.2", "21GAEPD-1001|03/04/2020 10:30:00|PHOSPHORUS; TOTAL; MG/L|0.12",
                          "21GAEPD-1001|06/10/2020 09:15:00|PHOSPHORUS; TOTAL|<", "21GAEPD-1002|05/05/2020 11:00:00|DISSOLVED OXYGEN (DO); DISSOLVED; MG/L|7.9"},
                         Data.Skip(1).Select(Function(l) l.Split(vbTab)).Select(Function(v) $"{v(0)}|{v(1)}|{v(2)}|{v(7)}{v(8)}").OrderBy(Function(s) s.Split("|"c)(0)).ToArray)
            Assert.Equal({"21GAEPD-1001", "21GAEPD-1002"}, File.ReadAllLines(Path.Combine(TempPath, "Stations.txt")).Skip(1).Select(Function(l) l.Split(vbTab)(0)).OrderBy(Function(s) s).ToArray)
            Assert.Equal({"21GAEPD" & vbTab & "Georgia EPD"}, File.ReadAllLines(Path.Combine(TempPath, "Agencies.txt")).Skip(1).ToArray)
            Assert.Equal(5, File.ReadAllLines(Path.Combine(TempPath, "PCodes.txt")).Length)
            Assert.Equal("Field_Name" & vbTab & "Valid_Value", File.ReadAllLines(Path.Combine(TempPath, "Validation.txt"))(0))
        Finally
            WRDB.Data.ApplicationSettings.SetTempWorkspacePath(Nothing)
            If Directory.Exists(TempPath) Then Directory.Delete(TempPath, True)
        End Try
    End Sub

    ''' <summary>
    ''' On its own the window saves the result as the text file the user names (and the support tables beside it), then
    ''' opens it; as an Excel workbook, whose codes keep their leading zeros (text) while the results stay numbers.
    ''' </summary>
    <Fact>
    Public Sub DownloadWindow_OnItsOwn_SavesTheResultAsTheFileNamed()
        Dim TempPath = Path.Combine(Path.GetTempPath, "WRDBDl" & Guid.NewGuid.ToString("N"))
        Dim Saved = Path.Combine(TempPath, "out", "Result.txt"), Workbook = Path.ChangeExtension(Saved, ".xlsx")
        Directory.CreateDirectory(Path.GetDirectoryName(Saved))
        MainWindow.DesktopOpener()
        Try
            Dim Dialogs = WithWindow(Nothing, TempPath, Sub(frm) PickAndDownload(frm, clsWebProvider.enumProviderType.WQP, "STORET", 2, 3).GetAwaiter.GetResult(),
                                     Sub(f) If f.Text = "Save Downloaded Data" Then MainWindow.FillFileDialog(f, Saved) Else f.DialogResult = DialogResult.Cancel)

            Assert.Equal({"Save Downloaded Data"}, Dialogs.ToArray)
            Assert.Equal(File.ReadAllLines(Path.Combine(TempPath, "Data.txt")), File.ReadAllLines(Saved))
            Assert.Equal(File.ReadAllLines(Path.Combine(TempPath, "PCodes.txt")), File.ReadAllLines(Path.Combine(TempPath, "out", "Result-Parameters.txt")))
            SpinWait.SpinUntil(Function() MainWindow.Opened.Any, 30000)     ' (the opener is a process of its own)
            Assert.Equal({Saved}, MainWindow.Opened())

            WithWindow(Nothing, TempPath, Sub(frm) PickAndDownload(frm, clsWebProvider.enumProviderType.NwisDV, Nothing, 2, 2).GetAwaiter.GetResult(),
                       Sub(f) If f.Text = "Save Downloaded Data" Then MainWindow.FillFileDialog(f, Workbook, 2) Else f.DialogResult = DialogResult.Cancel)
            Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(Workbook))
                Dim ws = pkg.Workbook.Worksheets("Data")
                Dim Rows = Enumerable.Range(2, ws.Dimension.End.Row - 1).ToList
                ' Station_ID, PCode and SCode are text; Result a number
                Assert.All(Rows, Sub(r) Assert.Contains(CStr(ws.Cells(r, 1).Value), {"02336000", "02336300"}))
                Assert.Contains(("00060", "00003"), Rows.Select(Function(r) (ws.Cells(r, 3).Value, ws.Cells(r, 6).Value)))
                Assert.All(Rows, Sub(r) Assert.IsType(Of Double)(ws.Cells(r, 9).Value))
            End Using
        Finally
            If Directory.Exists(TempPath) Then Directory.Delete(TempPath, True)
        End Try
    End Sub

    ''' <summary>NWIS Water Quality (legacy) lists characteristic types; its records carry "Name;Fraction;Unit" codes, which go to the PCodes file.</summary>
    <Fact>
    Public Sub DownloadWindow_NwisWaterQuality_WritesTheCharacteristicsAsPCodes()
        Dim TempPath = Path.Combine(Path.GetTempPath, "WRDBDl" & Guid.NewGuid.ToString("N"))
        Try
            Dim Dialogs = WithWindow(Nothing, TempPath, Sub(frm) PickAndDownload(frm, clsWebProvider.enumProviderType.NwisQW, Nothing, 3, 3).GetAwaiter.GetResult())

            Assert.Equal({"Save Downloaded Data"}, Dialogs.ToArray)
            Assert.Contains("USGS-02336000" & vbTab & "2020-04-01" & vbTab & "TEMPERATURE, WATER;;DEG C" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "16.5", File.ReadAllLines(Path.Combine(TempPath, "Data.txt")))
            Assert.Contains("TEMPERATURE, WATER;;DEG C" & vbTab & "Temperature, water" & vbTab & "deg C" & vbTab & vbTab & vbTab, File.ReadAllLines(Path.Combine(TempPath, "PCodes.txt")))
        Finally
            If Directory.Exists(TempPath) Then Directory.Delete(TempPath, True)
        End Try
    End Sub

    ''' <summary>
    ''' The area drawn again while the stations of the first still load: each station is listed once, also when both
    ''' station fills have ended (5 s on).
    ''' </summary>
    <Fact>
    Public Sub DownloadWindow_AreaDrawnAgainWhileStationsLoad_ListsEachStationOnce()
        WithWindow(Nothing, Path.GetTempPath, Sub(frm)
                                                  PickSource(frm, clsWebProvider.enumProviderType.NwisQW).GetAwaiter.GetResult()
                                                  DragArea(frm)
                                                  ' Set Area of Interest is on the Setup tab, which the first area's listing may have left
                                                  Ctl(Of TabControl)(frm, "tabSelect").SelectedTab = Ctl(Of TabPage)(frm, "TabPageSetup")
                                                  Dim map = DragArea(frm)
                                                  Dim sw = Stopwatch.StartNew
                                                  WaitUntil(Function() frm.lvStations.Items.Count > 3 OrElse sw.Elapsed.TotalSeconds > 5, "fills")
                                                  WaitUntil(Function() frm.lvStations.Items.Count = 3 AndAlso frm.lvStations.Visible, "stations", State:=Function() CStr(frm.lvStations.Items.Count))
                                                  Assert.Equal(3, map.Overlays(1).Markers.Count)
                                              End Sub)
    End Sub

    ''' <summary>The records of the whole first and last days come, whatever time of day the date pickers keep.</summary>
    <Fact>
    Public Sub DownloadWindow_TakesTheWholeFirstAndLastDays()
        Dim TempPath = Path.Combine(Path.GetTempPath, "WRDBDl" & Guid.NewGuid.ToString("N"))
        Try
            WithWindow(Nothing, TempPath, Sub(frm) PickAndDownload(frm, clsWebProvider.enumProviderType.WQP, "STORET", 2, 3, #3/4/2020 12:34:55 PM#, #6/10/2020 8:00:00 AM#).GetAwaiter.GetResult())

            Assert.Equal({"03/04/2020 10:30:00", "03/04/2020 10:30:00", "05/05/2020 11:00:00", "06/10/2020 09:15:00"},
                         File.ReadAllLines(Path.Combine(TempPath, "Data.txt")).Skip(1).Select(Function(l) l.Split(vbTab)(1)).OrderBy(Function(d) d).ToArray)
        Finally
            If Directory.Exists(TempPath) Then Directory.Delete(TempPath, True)
        End Try
    End Sub

    <Fact>
    Public Sub DownloadWindow_ShowsTheStartAndEndDatesInTheProgramsDateFormat()
        WithWindow(Nothing, Path.GetTempPath, Sub(frm)
                                                  frm.dtStart.Value = #3/4/2020#
                                                  Assert.Equal(#3/4/2020#.ToString(WRDB.Data.MyDateFormat), frm.dtStart.Text)
                                                  Assert.Equal(frm.dtEnd.Value.ToString(WRDB.Data.MyDateFormat), frm.dtEnd.Text)
                                              End Sub)
    End Sub

    ''' <summary>
    ''' Import > Download in the main window into Data1 (emptied): WQP's STORET records of 2020 (from FirstDay), then the mapping dialog's
    ''' Parameters tab (its grid with the 4 parameter rows) handed to Map before OK; waits for the import to end.
    ''' </summary>
    Private Shared Async Function DownloadIntoData1(f As frmMain, Map As Action(Of frmMapping, DataGridView), Optional FirstDay As Date = #1/1/2020#) As Task(Of WRDB.Data.clsProject)
        Dim p = Await ExportTests.OpenData1(f)
        p.DB.ExecuteNonQuery("DELETE FROM Data1")
        MainWindow.Answer(Of frmDownload)(Function(d) PickAndDownload(d, clsWebProvider.enumProviderType.WQP, "STORET", 2, 3, FirstDay))
        MainWindow.Answer(Of frmMapping)(Async Function(m)
                                             Dim g = Ctl(Of DataGridView)(m, "dgParameters")
                                             Await Until(m, Function() g.RowCount = 4, "parameter rows")
                                             Ctl(Of TabControl)(m, "TabControl1").SelectedTab = Ctl(Of TabPage)(m, "TabPage2")
                                             Map(m, g)
                                             Ctl(Of Button)(m, "OK_Button").PerformClick()
                                         End Function)
        MainWindow.AnswerMessage(DialogResult.OK)      ' import the download
        MainWindow.Click(f.mnuImportDown)
        Await ExportTests.JobDone(f, Function() p.GetRecordCount("Data1") > 0)
        Return p
    End Function

    ''' <summary>
    ''' Import > Download in the main window: the mapping dialog's Parameters tab (Select None and All, a PCode map loaded,
    ''' Import unticked, a Convert To picked, a multiplier edited) decides the PCodes and values that reach the table.
    ''' </summary>
    <Fact>
    Public Sub DownloadIntoAProject_ParametersMappedInTheMappingDialogAreImported()
        Dim MapFile = Path.Combine(Path.GetTempPath, $"PCodeMap{Guid.NewGuid:N}.txt")
        File.WriteAllLines(MapFile, {"Temperature, water; deg C" & vbTab & "TEMP" & vbTab & "1"})
        Dim Selected As String = Nothing
        Try
            MainWindow.Run("Download", Async Function(f As frmMain)
                                           Dim p = Await DownloadIntoData1(f, Sub(m, g)
                                                                                  Ctl(Of Button)(m, "btnSelectNonePCode").PerformClick()
                                                                                  Ctl(Of Button)(m, "btnSelectAllPCode").PerformClick()
                                                                                  MainWindow.AnswerFile(MapFile)
                                                                                  Ctl(Of Button)(m, "btnLoadPCode").PerformClick()
                                                                                  ' Import unticked (clicked) for both phosphorus rows, DO picked from the Convert To combo
                                                                                  For Each r In g.Rows.Cast(Of DataGridViewRow).Where(Function(x) CStr(x.Cells("Parameter Code").Value).StartsWith("Phosphorus"))
                                                                                      Dim Box = g.GetCellDisplayRectangle(r.Cells("Import").ColumnIndex, r.Index, False)
                                                                                      Mouse(g, "OnMouseDown", Box.Location + New Size(Box.Width \ 2, Box.Height \ 2))
                                                                                      Mouse(g, "OnMouseUp", Box.Location + New Size(Box.Width \ 2, Box.Height \ 2))
                                                                                      Mouse(g, "OnMouseClick", Box.Location + New Size(Box.Width \ 2, Box.Height \ 2))
                                                                                  Next
                                                                                  Dim DoRow = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Parameter Code").Value).StartsWith("Dissolved"))
                                                                                  g.CurrentCell = DoRow.Cells("Convert To")
                                                                                  g.BeginEdit(True)
                                                                                  Dim cbo = CType(g.EditingControl, ComboBox)
                                                                                  cbo.SelectedItem = cbo.Items.Cast(Of String).First(Function(i) i.StartsWith("DO"))
                                                                                  g.CurrentCell = DoRow.Cells("Multiplier")
                                                                                  Selected = Ctl(Of Label)(m, "lblNumPCodes").Text
                                                                                  g.BeginEdit(True)
                                                                                  g.EditingControl.Text = "2"
                                                                                  g.EndEdit()
                                                                              End Sub)
                                           Assert.Equal("Parameters Selected: 2", Selected)
                                           Assert.Equal({"DO 15.8", "TEMP 14.2"}, p.DB.GetRecordList("SELECT PCode, Result FROM Data1 WHERE PCode IN ('DO', 'TEMP') ORDER BY PCode").Select(Function(r) $"{r(0)} {CDbl(r(1))}").ToArray)
                                       End Function)
        Finally
            File.Delete(MapFile)
        End Try
    End Sub

    ''' <summary>The mapping dialog's Parameters tab: "(Create New)" picked in Convert To asks for the new PCode at once, and the records take it.</summary>
    <Fact>
    Public Sub DownloadIntoAProject_CreateNewPickedInConvertTo_TheRecordsTakeTheNewPCode()
        MainWindow.Run("DownloadNewPCode", Async Function(f As frmMain)
                                               Dim p = Await DownloadIntoData1(f, Sub(m, g)
                                                                                      g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Parameter Code").Value).StartsWith("Temperature")).Cells("Convert To")
                                                                                      g.BeginEdit(True)
                                                                                      ' picked from the drop-down list as the mouse picks it
                                                                                      Dim cbo = CType(g.EditingControl, ComboBox)
                                                                                      cbo.SelectedItem = "(Create New)"
                                                                                      MainWindow.AnswerInputBox("Create New PCode", "WTEMP")
                                                                                      GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(cbo, {EventArgs.Empty})
                                                                                  End Sub)
                                               Assert.Equal({"WTEMP 14.2"}, p.DB.GetRecordList("SELECT PCode, Result FROM Data1 WHERE PCode LIKE '%TEMP%'").Select(Function(r) $"{r(0)} {CDbl(r(1))}").ToArray)
                                           End Function)
    End Sub

    ''' <summary>
    ''' The mapping dialog's Dates tab: an end date typed before the download's first day (Mono's picker refuses a date
    ''' outside its limits with an error) gives way to that day, and only its records are imported.
    ''' </summary>
    <Fact>
    Public Sub DownloadIntoAProject_AnEndDateTypedBeforeTheFirstDay_ImportsThatDayOnly()
        MainWindow.Run("DownloadDates", Async Function(f As frmMain)
                                            Dim p = Await DownloadIntoData1(f, Sub(m, g)
                                                                                   Ctl(Of TabControl)(m, "TabControl1").SelectedTab = Ctl(Of TabPage)(m, "TabPage3")
                                                                                   Dim dtEnd = Ctl(Of DateTimePicker)(m, "dtEnd")
                                                                                   dtEnd.Value = #3/10/2020#
                                                                                   ImportTests.TypeInto(dtEnd, "01")     ' 10 January or 1 March
                                                                                   Ctl(Of Button)(m, "OK_Button").Focus()
                                                                               End Sub, #3/4/2020#)
                                            Assert.Equal({#3/4/2020 10:30#}, p.DB.GetRecordList("SELECT DISTINCT Date_Time FROM Data1").Select(Function(r) CDate(r(0))).ToArray)
                                        End Function)
    End Sub

End Class
