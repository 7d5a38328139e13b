' Drives the status-bar progress display, the window title, tab bookkeeping, the animation track
' bar, drawing graph panes onto images or printer pages, and window startup. Every WriteProgress
' overload builds a clsProgress and passes it to the one that sets the bar, text and Cancel link.
' Animation state lives in each tab's AnimationInfo. ResetAnimationLimits sets its date range from
' the series tables, ResetAnimation maps that range onto the track bar, and SetAnimationTimeStep
' turns the minute step into track-bar increments, so the limits must be set before the bar is
' laid out. Graph-tab loops stop one short of TabCount because the last page is the "New..."
' entry.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports WRDB.Data
Imports WRDB.Controls
Imports ZedGraph

Partial Public Class frmGraph

    ''' <summary>Program run when the window closes (set by a command-line caller).</summary>
    Friend ShutdownCommandline As String = ""

#Region "Progress"

    ''' <summary>Shows progress in the status bar (bar, text, Cancel link); an empty progress clears it.</summary>
    Friend Sub WriteProgress(progress As clsProgress)
        ' A progress with no text is treated like no progress at all, so a caller can clear the
        ' bar with Nothing, an empty progress or blank text.
        If progress Is Nothing OrElse progress.IsEmpty OrElse String.IsNullOrEmpty(CStr(progress.Text)) Then
            StatusText.Text = " "
            StatusProgress.Visible = False
            StatusProgress.Value = 0
            StatusCancel.Visible = False
            Return
        End If
        ' A style of -1 or a negative Pct means text-only progress. Otherwise Pct is clamped to
        ' 0–100, so an overshooting 130 shows as 100.
        If progress.ProgressStyle = CType(-1, ProgressBarStyle) OrElse progress.Pct < 0 Then
            StatusProgress.Visible = False
        Else
            StatusProgress.Visible = True
            StatusProgress.Value = Math.Max(0, Math.Min(100, progress.Pct))
        End If
        StatusText.Text = CStr(progress.Text)
        StatusCancel.Visible = progress.CanCancel
        ' The status strip is repainted at once so the text shows while the UI thread is busy with
        ' the work being reported.
        statusMain.Refresh()
    End Sub

    Friend Sub WriteProgress()
        WriteProgress(CType(Nothing, clsProgress))
    End Sub

    Friend Sub WriteProgress(Text As String)
        WriteProgress(New clsProgress(Text))
    End Sub

    Friend Sub WriteProgress(Text As String, CanCancel As Boolean)
        WriteProgress(New clsProgress(Text, CanCancel))
    End Sub

    Friend Sub WriteProgress(Text As String, Num As Integer, MaxNum As Integer, Optional CanCancel As Boolean = False)
        ' MaxNum is floored at 1, so an empty batch with MaxNum 0 reaches clsProgress as 1.
        WriteProgress(New clsProgress(Text, Num, Math.Max(MaxNum, 1), CanCancel))
    End Sub

    Friend Sub WriteProgress(Text As String, Pct As Integer, CanCancel As Boolean)
        WriteProgress(New clsProgress(Text, Pct, CanCancel))
    End Sub

#End Region

#Region "Title, tabs"

    Friend Sub ResetTitleBar()
        ' Without a group file only the caption shows. A group file named flow.graph gives
        ' "flow.graph - " followed by FormCaption.
        Text = If(GroupFileName = "", CStr(FormCaption), $"{IO.Path.GetFileName(GroupFileName)} - {FormCaption}")
    End Sub

    ''' <summary>Each tab's tooltip lists its series.</summary>
    Friend Sub SetTabTooltip()
        TabGraph.ShowToolTips = True
        ' Skips the last page ("New...") and any page that has no clsGraphTab.
        For i As Integer = 0 To TabGraph.TabCount - 2
            Dim t As clsGraphTab = ActiveGraphTab(i)
            If t Is Nothing Then Continue For
            ' The tooltip lists the series labels, one per line.
            TabGraph.TabPages(i).ToolTipText = If(t.Series.Count = 0, "(no series)", String.Join(vbCrLf, t.Series.Select(Function(s) s.Label)))
        Next
    End Sub

    ''' <summary>The tab drop-down lists the tabs in order (the last being "New...") and checks the selected one.</summary>
    Friend Sub UpdateTabDropdown()
        tbTabs.DropDownItems.Clear()
        ' Unlike the tooltip loop, this runs to TabCount - 1, so "New..." is listed too. The list
        ' is rebuilt from scratch, so call this after any tab is added, removed or renamed.
        For i As Integer = 0 To TabGraph.TabCount - 1
            Dim item As ToolStripItem = tbTabs.DropDownItems.Add(TabGraph.TabPages(i).Text)
            If i = TabGraph.SelectedIndex Then CType(item, ToolStripMenuItem).Checked = True
        Next
    End Sub

    ''' <summary>The tab page whose tab header holds point pt (TabGraph client coordinates).</summary>
    Friend Function GetTabPageByTab(pt As Point) As TabPage
        ' Returns Nothing when pt is not on any tab header, for example on the page body.
        For i As Integer = 0 To TabGraph.TabCount - 1
            If TabGraph.GetTabRect(i).Contains(pt) Then Return TabGraph.TabPages(i)
        Next
        Return Nothing
    End Function

    ''' <summary>Asks for the name of a new graph tab and adds it before "New..."; False when cancelled.</summary>
    Friend Async Function PromptNewTab() As Task(Of Boolean)
        ' The suggested name uses TabCount, which also counts "New...", so two graph tabs give
        ' "Graph 3". An empty answer, which is also what InputBox returns on Cancel, adds nothing.
        Dim TabName As String = InputBox("Enter the name of the new graph tab:", "New Graph", "Graph " & TabGraph.TabCount)
        If TabName = "" Then Return False
        ' Inserting at TabCount - 1 keeps "New..." last. After the insert the new page sits at
        ' TabCount - 2, which is why the following lines index it there.
        TabGraph.TabPages.Insert(TabGraph.TabCount - 1, TabName)
        Await AddGraphTab(TabGraph.TabPages(TabGraph.TabCount - 2))
        TabGraph.TabPages(TabGraph.TabCount - 2).Text = TabName
        ActiveGraphTab.Name = TabName
        TabGraph.SelectedIndex = TabGraph.TabCount - 2
        SetTabTooltip()
        UpdateTabDropdown()
        ' Marks the graph as unsaved, so opening another graph goes through PromptSave first.
        _IsModified = True
        Return True
    End Function

    ''' <summary>
    ''' Title of every graph tab from a template: ~B branch ID, ~b branch name, ~S station ID,
    ''' ~s station name, ~P PCode, ~p parameter name, taken from the tab's first series.
    ''' </summary>
    Friend Sub AnnotateTitles(Template As String)
        ' The template is saved under this form's name before any tab is retitled.
        SaveSetting("WRDB6", Name, "TitlePrefix", Template)
        For i As Integer = 0 To TabGraph.TabCount - 2
            Dim t As clsGraphTab = ActiveGraphTab(i)
            If t Is Nothing OrElse t.Series.Count = 0 Then Continue For
            Dim s As clsSeries = t.Series(0)
            ' These empty structures are the fallback when a table has no support data or lacks
            ' the ID. Their Name stays Nothing, and the If(...) below then falls back to the raw
            ' ID.
            Dim sta As New clsTable.structStationSupport, pc As New clsTable.structPCodeSupport
            If s.Table IsNot Nothing Then
                If s.Table.StationSupport IsNot Nothing Then s.Table.StationSupport.TryGetValue(s.StationID, sta)
                If s.Table.PCodeSupport IsNot Nothing Then s.Table.PCodeSupport.TryGetValue(s.PCode, pc)
            End If
            ' Replace is case-sensitive, so "~S" and "~s" never touch each other. Example:
            ' template "~S: ~p", station "ST01" and PCode "DO" with no parameter name gives "ST01:
            ' DO".
            Dim title As String = Template.Replace("~B", sta.BranchID).Replace("~b", sta.BranchID).
                Replace("~S", s.StationID).Replace("~s", If(sta.Name, s.StationID)).
                Replace("~P", s.PCode).Replace("~p", If(pc.Name, s.PCode))
            ' The title is written to the tab's options as well as the live pane, with the
            ' automatic title turned off.
            t.GraphOptions.AutoGraphTitle = False
            t.GraphOptions.GraphTitle = title
            t.Zed.GraphPane.Title.Text = title
            t.Zed.Refresh()
        Next
    End Sub

    ''' <summary>The open table graphs are built from (a calibration table when IsCalibration); asks when there are several.</summary>
    Friend Function GetTable(IsCalibration As Boolean) As clsTable
        ' Comparing the Boolean test to IsCalibration selects calibration tables when it is True
        ' and all other tables when it is False.
        Dim tables As List(Of clsTable) = OpenTables.Where(Function(t) (t.TableType = clsTable.enumTableType.Calibration) = IsCalibration).ToList
        If tables.Count = 0 Then
            WarningMsg(If(IsCalibration, "You must first create a calibration dataset (Data | Manage Calibration Datasets).", "You must first open a data table."), "", Nothing, False, "WRDB Warning")
            Return Nothing
        End If
        ' A single match is returned without a prompt. With several, the list opens with the first
        ' preselected, and Cancel or no selection returns Nothing.
        If tables.Count = 1 Then Return tables(0)
        Using frm As New frmSelect(False)
            frm.Text = "Select Table"
            frm.lstItems.Items.AddRange(tables.ToArray)
            frm.lstItems.SelectedIndex = 0
            If frm.ShowDialog(Me) <> DialogResult.OK OrElse frm.lstItems.SelectedItem Is Nothing Then Return Nothing
            Return CType(frm.lstItems.SelectedItem, clsTable)
        End Using
    End Function

    ''' <summary>Reads the series saved by SaveData into the graph tabs.</summary>
    Friend Async Sub LoadData(FileName As String)
        ' A missing file is ignored silently. Otherwise the file goes through the same
        ' LoadSettings call as opening a .graph, without confirming tables.
        If Not IO.File.Exists(FileName) Then Return
        Await LoadSettings(FileName, False, False, Nothing)
    End Sub

#End Region

#Region "Animation"

    ''' <summary>Animation date range of the selected tab: the date range of its series' tables.</summary>
    Friend Async Sub ResetAnimationLimits()
        Try
            Dim t As clsGraphTab = ActiveGraphTab()
            If t Is Nothing Then Return
            ' d1 starts at MaxValue and d2 at MinValue so that any real date narrows them. A table
            ' reporting MinValue or MaxValue for a bound counts as having no bound on that side.
            Dim d1 As Date = Date.MaxValue, d2 As Date = Date.MinValue
            For Each tbl As clsTable In t.Series.Where(Function(s) s.Table IsNot Nothing).Select(Function(s) s.Table).Distinct
                Dim r = Await tbl.GetDateRange()
                If r.DateMin > Date.MinValue AndAlso r.DateMin < d1 Then d1 = r.DateMin
                If r.DateMax < Date.MaxValue AndAlso r.DateMax > d2 Then d2 = r.DateMax
            Next
            ' When no table gave a usable date, d1 is still above d2, and the tab keeps its
            ' previous limits.
            If d1 > d2 Then Return
            With t.AnimationInfo
                .MinDate = d1 : .MaxDate = d2
                ' A current date outside the new range is reset to MinDate. For example, a date
                ' past MaxDate moves back to the start.
                If .DateTime < d1 OrElse .DateTime > d2 Then .DateTime = d1
            End With
            ResetAnimation()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>Puts the track bar at the tab's animation date; with the BMD window each position is one model time.</summary>
    Friend Sub ResetAnimation()
        Dim t As clsGraphTab = ActiveGraphTab()
        If t Is Nothing Then Return
        With t.AnimationInfo
            trkAnim.Minimum = 0
            ' In the BMD window each track-bar position is one stored model time, counted from the
            ' first series whose table is BMD or BMD2.
            If .TimeWindow = enumTimeWindow.BMD Then
                Dim n As Integer = 0
                For Each s As clsSeries In t.Series
                    If s.Table Is Nothing Then Continue For
                    If s.Table.TableType = clsTable.enumTableType.BMD Then n = s.Table.dsBMD.Times.Length : Exit For
                    If s.Table.TableType = clsTable.enumTableType.BMD2 Then n = s.Table.dsBMD2.Moments.Count : Exit For
                Next
                ' n times give positions 0 to n - 1. The floor of 1 keeps Maximum above Minimum
                ' with zero or one time. LargeChange is a tenth of Maximum: 250 times give Maximum
                ' 249 and LargeChange 24.
                trkAnim.Maximum = Math.Max(1, n - 1)
                trkAnim.SmallChange = 1
                trkAnim.LargeChange = Math.Max(1, trkAnim.Maximum \ 10)
                trkAnim.TickFrequency = trkAnim.LargeChange
            Else
                ' Other windows map the date range linearly onto 0–1,000,000 positions.
                trkAnim.Maximum = 1000000
                ' This call comes after Maximum is set because SetAnimationTimeStep scales by
                ' Maximum. Passing .TimeStep re-applies the stored step.
                SetAnimationTimeStep(.TimeStep)
                Dim span As Double = .MaxDate.Subtract(.MinDate).TotalMinutes
                ' The position is the elapsed fraction of the range. A date 6 hours into a 24-hour
                ' range gives 0.25 × 1,000,000 = 250,000. A zero span, or a date before MinDate,
                ' leaves Value unchanged.
                If span > 0 AndAlso .DateTime >= .MinDate Then trkAnim.Value = CInt(Math.Min(trkAnim.Maximum, .DateTime.Subtract(.MinDate).TotalMinutes / span * trkAnim.Maximum))
            End If
        End With
    End Sub

    ''' <summary>Step of the animation in minutes: one track-bar SmallChange moves the date by that much.</summary>
    Friend Sub SetAnimationTimeStep(Minutes As Integer)
        Dim t As clsGraphTab = ActiveGraphTab()
        If t Is Nothing Then Return
        With t.AnimationInfo
            ' A zero or negative value keeps the stored step, so passing 0 only recomputes the
            ' increments.
            If Minutes > 0 Then .TimeStep = Minutes
            If .TimeWindow = enumTimeWindow.BMD Then Return
            Dim span As Double = .MaxDate.Subtract(.MinDate).TotalMinutes
            If span <= 0 Then Return
            ' Converts minutes to positions. A 60-minute step over a 1,440-minute span is 60/1440
            ' × 1,000,000 ≈ 41,667 positions, clamped between 1 and Maximum. LargeChange is ten
            ' steps, capped at Maximum.
            trkAnim.SmallChange = CInt(Math.Max(1, Math.Min(trkAnim.Maximum, .TimeStep / span * (trkAnim.Maximum - trkAnim.Minimum))))
            trkAnim.LargeChange = Math.Min(trkAnim.Maximum, trkAnim.SmallChange * 10)
        End With
    End Sub

    ''' <summary>With the "Irregular (BMD)" time window the tab must hold a series of a BMD/BMD2 file.</summary>
    Friend Function CheckAnimationBMDSeries() As Boolean
        Dim t As clsGraphTab = ActiveGraphTab()
        If t Is Nothing Then Return False
        ' Other time windows need no BMD series and pass at once.
        If t.AnimationInfo.TimeWindow <> enumTimeWindow.BMD Then Return True
        If t.Series.Any(Function(s) s.Table IsNot Nothing AndAlso (s.Table.TableType = clsTable.enumTableType.BMD OrElse s.Table.TableType = clsTable.enumTableType.BMD2)) Then Return True
        WarningMsg("The Irregular (BMD) time window can only be animated when the graph holds a series from a BMD or BMD2 file.", "", Nothing, False, "WRDB Warning")
        Return False
    End Function

    ''' <summary>
    ''' Stops playback, unchecks both play controls and reactivates tooltips.
    ''' </summary>
    Friend Sub tbAnimPauseClick()
        AnimTimer.Stop()
        tbAnimPlay.Checked = False
        mnuViewAnimate.Checked = False
        ToolTip.Active = True
    End Sub

    ''' <summary>Moves the animation to track-bar position Value (the map window keeps its graphs in step this way).</summary>
    Public Async Sub SetAnimationTrackbar(Value As Integer)
        Try
            If ActiveGraphTab() Is Nothing Then Return
            ' Value is clamped because TrackBar.Value throws outside Minimum..Maximum. The
            ' value-changed handler is then awaited directly to move the graphs.
            trkAnim.Value = Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum, Value))
            Await trkAnim_ValueChanged()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

#End Region

#Region "Output"

    ''' <summary>
    ''' Draws a graph tab (or an HTML report, as plain text) in a pane PaneWidth x PaneHeight inches
    ''' at X, Y inches on an image of Dpi dots per inch.
    ''' </summary>
    Friend Sub RenderGraphPane(Content As Object, MasterWidth As Double, PaneWidth As Double, PaneHeight As Double, X As Double, Y As Double, Dpi As Integer, g As Graphics)
        ' Inches times Dpi gives pixels, so a 4-inch-wide pane at 150 dpi is 600 pixels wide.
        DrawPane(Content, New RectangleF(CSng(X * Dpi), CSng(Y * Dpi), CSng(PaneWidth * Dpi), CSng(PaneHeight * Dpi)), g)
    End Sub

    ''' <summary>As RenderGraphPane, on a printer page (inches, offset by the page margins).</summary>
    Friend Sub PrintGraphPane(Content As Object, MasterWidth As Double, PaneWidth As Double, PaneHeight As Double, X As Double, Y As Double, g As Graphics)
        Dim m As Printing.Margins = PrintDoc.DefaultPageSettings.Margins
        ' Printer graphics and page margins both work in hundredths of an inch, hence the factor
        ' 100. X = 1 with a left margin of 100 starts at 200.
        DrawPane(Content, New RectangleF(CSng(m.Left + X * 100), CSng(m.Top + Y * 100), CSng(PaneWidth * 100), CSng(PaneHeight * 100)), g)
    End Sub

    Private Shared Sub DrawPane(Content As Object, Rect As RectangleF, g As Graphics)
        If TypeOf Content Is clsGraphTab Then
            ' The pane is cloned, so resizing it to the target rectangle leaves the on-screen
            ' graph as it was.
            Dim pane As GraphPane = CType(Content, clsGraphTab).Zed.GraphPane.Clone()
            pane.ReSize(g, Rect)
            pane.AxisChange(g)
            pane.Draw(g)
        ElseIf TypeOf Content Is String Then
            ' HTML becomes text: <br> and </tr> turn into line breaks and </td> into tabs, then
            ' all remaining tags are stripped and entities such as &amp; are decoded.
            Dim txt As String = System.Text.RegularExpressions.Regex.Replace(CStr(Content).Replace("<br>", vbCrLf).Replace("</tr>", vbCrLf).Replace("</td>", vbTab), "<[^>]*>", "")
            Using f As New Font("Segoe UI", 7)
                g.DrawString(Net.WebUtility.HtmlDecode(txt), f, Brushes.Black, Rect)
            End Using
        End If
    End Sub

    ''' <summary>Lets the user pick a running application window to paste into.</summary>
    Private Function GetWindowHandle(ByRef hWnd As IntPtr) As Boolean
        ' Only other processes with a titled main window are offered. The chosen list index maps
        ' straight back into procs, so the list and procs must keep the same order.
        Dim procs As List(Of Process) = Process.GetProcesses.Where(Function(p) p.MainWindowHandle <> IntPtr.Zero AndAlso p.MainWindowTitle <> "" AndAlso p.Id <> Process.GetCurrentProcess.Id).ToList
        Using frm As New frmSelect(False)
            frm.Text = "Select Application"
            frm.lstItems.Items.AddRange(procs.Select(Function(p) p.MainWindowTitle).ToArray)
            If frm.ShowDialog(Me) <> DialogResult.OK OrElse frm.lstItems.SelectedIndex < 0 Then Return False
            hWnd = procs(frm.lstItems.SelectedIndex).MainWindowHandle
            Return True
        End Using
    End Function

    <DllImport("user32.dll")>
    Private Shared Function SetForegroundWindow(hWnd As IntPtr) As Boolean
    End Function

#End Region

#Region "Window"

    Private Async Sub frmGraph_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            GraphForm = Me
            ' The global exception handlers are attached only when the form has no Owner, so an
            ' owned graph window adds no second set.
            If Owner Is Nothing Then
                AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
                AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
            End If
            GetWindowPos("WRDB6", Me, False)
            ' The stored text values convert to Boolean on assignment, and the lines below copy
            ' these checks to the bars' visibility.
            mnuToolbarMain.Checked = GetSetting("WRDB6", Name, "tbMainVisible", "True")
            mnuToolbarText.Checked = GetSetting("WRDB6", Name, "tbMainText", "False")
            mnuToolbarStatus.Checked = GetSetting("WRDB6", Name, "tbStatusVisible", "True")
            mnuToolbarAnim.Checked = GetSetting("WRDB6", Name, "tbAnimVisible", "False")
            mnuToolbarTabs.Checked = GetSetting("WRDB6", Name, "tbTabsVisible", "True")
            tbMain.Visible = mnuToolbarMain.Checked
            statusMain.Visible = mnuToolbarStatus.Checked
            tblAnim.Visible = mnuToolbarAnim.Checked
            ' A stored distance of 0, the default, keeps the designer's splitter position.
            Dim dist As Integer = GetSetting("WRDB6", Name, "splitMainDistance", "0")
            If dist > 0 Then splitMain.SplitterDistance = dist
            If GetSetting("WRDB6", Name, "splitMainCollapsed", "False") AndAlso Not splitMain.IsCollapsed Then splitMain.ToggleState()
            ' One list with the main window's Graphs > Open Graph, kept in the registry as it changes.
            mru = New clsMruStripMenu(mnuFileRecent, AddressOf OnMruFile, "Software\VB and VBA Program Settings\WRDB6\Graphs", 9)
            AnimTimer.Interval = AnimationInterval(3)
            ' Page setup and printing work on the active layout, so a new graph has one: each tab on a page of its own.
            If Not Layouts.ContainsKey(ActiveLayoutName) Then Layouts.Add(ActiveLayoutName, New clsLayout(ActiveLayoutName) With {.NumRows = 1, .NumCols = 1, .AutoAssign = True})
            ' A window with no graph tab gets "Graph 1" inserted in front of the existing pages.
            ' LoadingSettings is raised only while that tab is added.
            If ActiveGraphTab() Is Nothing Then
                TabGraph.TabPages.Insert(0, "Graph 1")
                LoadingSettings = True
                Await AddGraphTab(TabGraph.TabPages(0), Nothing)
                LoadingSettings = False
                TabGraph.SelectedIndex = 0
            End If
            ' The drop-down, title and menus are refreshed last, once a graph tab exists.
            UpdateTabDropdown()
            ResetTitleBar()
            EnableMenus()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub OnMruFile(number As Integer, filename As String)
        ' If PromptSave returns False, nothing loads. GroupFileName is set before loading so that
        ' the later ResetTitleBar shows the new file.
        If Not PromptSave() Then Return
        GroupFileName = filename
        Await LoadSettings(filename, False, False, Nothing)
        ResetTitleBar()
    End Sub

    Private Sub frmGraph_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        ' Drops that carry no files are ignored. Each dropped file is handled in turn by setting
        ' LoadFile and running the Shown handler again.
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Return
        For Each f As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
            LoadFile = f
            frmGraph_Shown(Me, EventArgs.Empty)
        Next
    End Sub

    Private Sub ThreadExceptionHandler(sender As Object, e As ThreadExceptionEventArgs)
        frmError.ErrorMsg("", e.Exception, Nothing)
    End Sub

    Private Sub UnhandledExceptionHandler(sender As Object, e As UnhandledExceptionEventArgs)
        ' TryCast yields Nothing when the thrown object is not an Exception, and ErrorMsg receives
        ' that Nothing as is.
        frmError.ErrorMsg("", TryCast(e.ExceptionObject, Exception), Nothing)
    End Sub

#End Region

End Class
