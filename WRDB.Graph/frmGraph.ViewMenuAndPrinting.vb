' Handles the graph form's View menu, its animation toolbar, left clicks on the graph tab strip,
' and printing graphs through a layout grid. The menu and toolbar handlers act on the tab returned
' by ActiveGraphTab and share animation state (AnimTimer, tbAnimPlay, mnuViewAnimate, tblAnim,
' trkAnim) with ResetAnimation and CheckAnimationBMDSeries. The last tab of TabGraph is the
' "New..." tab, so loops over graphs stop at TabCount - 2. The print handler runs once per page
' and advances CurrentPageNum, a 1-based counter that must be set before the first PrintPage call,
' until MaxPageNum or the layout's page list is used up.
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles
Imports WRDB.BMD2.Net
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.WinForms

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The toggle items use Not Checked as their new state, so the code treats Checked as the value
    ''' from before the click.
    ''' </summary>
    Private Async Sub mnuView_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuView.DropDownItemClicked
        If ActiveGraphTab() Is Nothing Then Exit Sub
        Dim pane As ZedGraph.ZedGraphControl = ActiveGraphTab.Zed

        If e.ClickedItem Is mnuViewCopy Then
            pane.Copy(False)
        ElseIf e.ClickedItem Is mnuViewRefresh Then
            ' Clears the cancel flag so an earlier cancellation does not stop this refresh; the
            ' flag is checked again after each tab is awaited.
            _IsLoadCancelled = False

            ' With four tabs including "New...", i runs 0 to 2 and progress is reported against a
            ' maximum of 2.
            For i As Integer = 0 To TabGraph.TabCount - 2
                WriteProgress("Refreshing graphs...", i, TabGraph.TabCount - 2, False)
                Await ActiveGraphTab(i).RefreshAsync
                WriteProgress()
                If _IsLoadCancelled = True Then Exit Sub
            Next
        ElseIf e.ClickedItem Is mnuViewRefreshSave Then
            ' An empty suffix, which is also what Cancel returns, aborts before any series is
            ' copied.
            Dim strSuffix As String = InputBox("Please enter the suffix that will be added to the names of the prior series that will be saved:",
                              "Refresh (Save Prior)", "Prior")
            If strSuffix = "" Then Exit Sub

            For i As Integer = 0 To TabGraph.TabCount - 2
                WriteProgress("Refreshing graphs...", i, TabGraph.TabCount - 2, False)

                For j As Integer = 0 To ActiveGraphTab(i).Series.Count - 1
                    Dim SInOld As clsSeries = ActiveGraphTab(i).Series(j)
                    ' Calculated series are skipped; each other series gets a thin gray line copy
                    ' that keeps the original's visibility and axis assignment.
                    If SInOld.IsCalc = False Then
                        Dim SNew As New ZedGraph.LineItem(SInOld.Label, New ZedGraph.PointPairList, Color.Gray, ZedGraph.SymbolType.None, 1)
                        Dim strNewUnits As String = ""
                        SNew.IsVisible = SInOld.ZedCurve.IsVisible
                        SNew.IsX2Axis = SInOld.ZedCurve.IsX2Axis
                        SNew.IsY2Axis = SInOld.ZedCurve.IsY2Axis
                        SNew.YAxisIndex = SInOld.ZedCurve.YAxisIndex
                        ' ComputeAdjust is given the expression "+0", the old curve and the new
                        ' one, and returns the units in strNewUnits for AddSeries.
                        frmSeries.ComputeAdjust("+0", SInOld.ZedCurve, SNew, strNewUnits)
                        ' A label "Flow" becomes "Flow", then a space, DashSeparator and the
                        ' suffix, such as "Prior".
                        SNew.Label.Text += " " & DashSeparator & strSuffix
                        ActiveGraphTab(i).AddSeries(SInOld, SNew, strNewUnits, False)
                        ' Color and width are set again after AddSeries so the copy ends up gray
                        ' with width 1.
                        SNew.Color = Color.Gray
                        SNew.Line.Width = 1
                    End If
                Next

                ' Each tab is refreshed only after its copies are added; the series list is
                ' rebuilt once, after all tabs.
                Await ActiveGraphTab(i).RefreshAsync
                WriteProgress()
            Next
            FillSeriesList()
        ElseIf e.ClickedItem Is mnuViewZoomPrev Then
            ActiveGraphTab.ZoomPrevious(Nothing, Nothing)
        ElseIf e.ClickedItem Is mnuViewZoomLimits Then
            ActiveGraphTab.ZoomLimits(Nothing, Nothing)
        ElseIf e.ClickedItem Is mnuViewZoomAll Then
            ActiveGraphTab.ZoomExtents(Nothing, Nothing)
        ElseIf e.ClickedItem Is mnuViewAnimate Then
            ' When animation is turned on the panel is shown, and if the panel is visible
            ' CheckAnimationBMDSeries must pass or nothing else changes.
            If mnuViewAnimate.Checked = False Then tblAnim.Visible = True
            If tblAnim.Visible Then
                If Not CheckAnimationBMDSeries() Then Exit Sub
            End If
            ' The play button and the timer both follow the new animate state.
            tbAnimPlay.Checked = Not mnuViewAnimate.Checked
            AnimTimer.Enabled = Not mnuViewAnimate.Checked
            ResetAnimation()
        ElseIf e.ClickedItem Is mnuViewGridlines Then
            ' Only the primary X and Y axes of the active tab get the major and minor grid toggle.
            pane.GraphPane.XAxis.MajorGrid.IsVisible = Not mnuViewGridlines.Checked
            pane.GraphPane.XAxis.MinorGrid.IsVisible = Not mnuViewGridlines.Checked
            pane.GraphPane.YAxis.MajorGrid.IsVisible = Not mnuViewGridlines.Checked
            pane.GraphPane.YAxis.MinorGrid.IsVisible = Not mnuViewGridlines.Checked
            pane.Refresh()
        ElseIf e.ClickedItem Is mnuViewLegend Then
            pane.GraphPane.Legend.IsVisible = Not mnuViewLegend.Checked
            pane.Refresh()
        ElseIf e.ClickedItem Is mnuViewData Then
            ' Any open table window is closed so that only one exists, bound to the current tab.
            TableForm?.Close()

            TableForm = New frmTable
            TableForm.SetGraphTab(ActiveGraphTab)
            TableForm.Show(Me)
            TableForm.BringToFront()
        ElseIf e.ClickedItem Is mnuViewStats Then
            ' A single stats window is reused; it is hidden first so Show(Me) can be called
            ' whether or not it is already open.
            If StatsForm Is Nothing Then StatsForm = New frmStats
            StatsForm.Visible = False
            StatsForm.Show(Me)
            StatsForm.BringToFront()
        End If
        pane = Nothing
        ' Tooltips are disabled while the animation timer runs.
        ToolTip.Active = Not AnimTimer.Enabled
    End Sub

    Private Sub PrintDoc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' The linked token source supplies the token passed to calibration report building below.
        Using cts As New WRDB.Data.CancellationTokenSourceEx(Me.Cancellation)

            With PrintDoc.DefaultPageSettings
                'use e.MarginBounds - It's defaulted to print it in the center.
                'area is in inches and will need converted to the printer dpi
                Dim bndWidth As Double = (IIf(.Landscape, .PaperSize.Height, .PaperSize.Width) - .Margins.Left - .Margins.Right) / 100
                Dim bndHeight As Double = (IIf(.Landscape, .PaperSize.Width, .PaperSize.Height) - .Margins.Top - .Margins.Bottom) / 100
                Dim Layout As clsLayout = Nothing
                If Layouts.TryGetValue(ActiveLayoutName, Layout) Then

                    Dim dblMargin As Double = Layout.RowColMargin

                    For row As Integer = 0 To Layout.NumRows - 1
                        For col As Integer = 0 To Layout.NumCols - 1
                            Dim Left As Double = bndWidth
                            ' Cell size splits the printable area after removing margins between
                            ' cells; 6.5 inches, 2 columns and a 0.5 margin give (6.5 - 0.5) / 2 =
                            ' 3.0.
                            Dim Width As Double = (bndWidth - (dblMargin * (Layout.NumCols - 1))) / Layout.NumCols
                            Dim Height As Double = (bndHeight - (dblMargin * (Layout.NumRows - 1))) / Layout.NumRows
                            ' Top comes from the column index and Bottom from the row index;
                            ' column 1 gives 1 * 3.0 + 0.5 = 3.5, and both go to PrintGraphPane in
                            ' this order.
                            Dim Top As Double = col * Width + (dblMargin * col)
                            Dim Bottom As Double = row * Height + (dblMargin * row)

                            ' In auto-assign mode CurrentPageNum counts graph tabs, one per cell,
                            ' and printing stops as soon as it passes MaxPageNum.
                            If Layout.AutoAssign Then
                                PrintGraphPane(ActiveGraphTab(CurrentPageNum - 1), Left, Width, Height, Top, Bottom, e.Graphics)
                                CurrentPageNum += 1
                                If CurrentPageNum > MaxPageNum Then
                                    e.HasMorePages = False
                                    Exit Sub
                                End If
                            ElseIf CurrentPageNum <= Layout.PageContents.Count Then
                                Dim strFile As String = ""
                                Dim strFileFolder As String = ""
                                Dim strGraph As String = ""
                                Dim strSeries As String = ""
                                ' A "None" cell is left blank.
                                If Layout.PageContents(CurrentPageNum - 1)(col, row) = "None" Then
                                ElseIf clsCalibration.TryParseCalibrationString(Layout.PageContents(CurrentPageNum - 1)(col, row), strFile, strFileFolder, strGraph, strSeries) Then
                                    ' A calibration cell is printed as an HTML detailed report;
                                    ' the async build is run on the thread pool and waited on with
                                    ' Result.
                                    Dim strHTML As String = Task.Run(Function() CalibrationTable(strFile).Calibration.CreateReport(New List(Of String) From {strGraph}, New List(Of String) From {strSeries}, clsCalibration.enumReportStyle.Detailed, clsHTMLBuilder.enumFontSize.Value7, cts.Token)).Result
                                    PrintGraphPane(strHTML, Left, Width, Height, Top, Bottom, e.Graphics)
                                Else
                                    ' Any other entry is matched to the first tab whose caption
                                    ' equals it; a name with no matching tab leaves the cell
                                    ' blank.
                                    For i As Integer = 0 To TabGraph.TabCount - 1
                                        If TabGraph.TabPages(i).Text = Layout.PageContents(CurrentPageNum - 1)(col, row) Then
                                            PrintGraphPane(ActiveGraphTab(i), Left, Width, Height, Top, Bottom, e.Graphics)
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    Next
                    ' In auto mode the counter already moved per cell; in manual mode it moves
                    ' once per page and stops at whichever limit comes first.
                    If Layout.AutoAssign Then
                        e.HasMorePages = (CurrentPageNum <= MaxPageNum)
                    Else
                        CurrentPageNum += 1
                        e.HasMorePages = ((CurrentPageNum <= Layout.PageContents.Count) And CurrentPageNum <= MaxPageNum)
                    End If
                End If

            End With
        End Using
    End Sub

    ''' <summary>
    ''' A single left click on "New..." adds a tab, a single click on another tab starts dragging
    ''' it, and a multi-click renames the tab.
    ''' </summary>
    Private Async Sub TabGraph_MouseDown(sender As Object, e As MouseEventArgs) Handles TabGraph.MouseDown
        Try
            If e.Button = MouseButtons.Left Then
                If e.Clicks = 1 Then
                    ' While settings load, a blank tab is inserted before "New..." and filled
                    ' directly, with no prompt.
                    With TabGraph
                        'Get the tab
                        Dim Tab As TabPage = GetTabPageByTab(e.Location)
                        'If clicked on a tab page then
                        If Tab IsNot Nothing Then
                            'If on "New..." tab then
                            If Tab.Text = "New..." Then
                                'If in the process of loading from settings then
                                If LoadingSettings Then
                                    'Insert a dummy tab
                                    .TabPages.Insert(.TabCount - 1, "")
                                    '..And assign it to the already existing tab that was clicked on
                                    Await AddGraphTab(.TabPages(.TabCount - 2), Nothing)
                                Else
                                    ' When PromptNewTab returns False, the tab just before
                                    ' "New..." is selected.
                                    If Not Await PromptNewTab() Then
                                        'Not in the process of loading settings so select to the new tab
                                        TabGraph.SelectedIndex = TabGraph.TabCount - 2
                                    End If
                                End If
                            Else
                                'Do drag and drop
                                DoDragDrop(Tab, DragDropEffects.All)
                            End If
                        End If
                    End With
                Else
                    mnuTabGraphRename.PerformClick()
                End If
            End If
        Catch ex As Exception
            ' Async Sub exceptions cannot reach a caller, so errors from awaited tab creation are
            ' reported here.
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each toolbar button moves, pauses, plays or closes the animation, then the graph is redrawn
    ''' once for the new trackbar value.
    ''' </summary>
    Private Async Sub tbAnim_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbAnim.ItemClicked
        Try
            ' Nothing happens unless the animation series check passes.
            If CheckAnimationBMDSeries() = False Then Exit Sub
            ResetAnimation()

            With trkAnim
                If e.ClickedItem Is tbAnimBeg Then
                    tbAnimPauseClick()
                    .Value = .Minimum
                    ActiveGraphTab().Zed.AxisChange()
                ElseIf e.ClickedItem Is tbAnimEnd Then
                    tbAnimPauseClick()
                    .Value = .Maximum
                    ActiveGraphTab().Zed.AxisChange()
                ElseIf e.ClickedItem Is tbAnimNext Then
                    tbAnimPauseClick()
                    ' Stepping wraps at the ends; with range 0 to 10 and SmallChange 3, a value of
                    ' 9 goes to 10 and 10 goes to 0.
                    If .Value = .Maximum Then
                        .Value = .Minimum
                    Else
                        .Value = Math.Min(.Value + .SmallChange, .Maximum)
                    End If
                ElseIf e.ClickedItem Is tbAnimPrev Then
                    tbAnimPauseClick()
                    If .Value = .Minimum Then
                        .Value = .Maximum
                    Else
                        .Value = Math.Max(.Value - .SmallChange, .Minimum)
                    End If
                ElseIf e.ClickedItem Is tbAnimPause Then
                    ' Pause and Play exit before the redraw below, since the timer drives redraws
                    ' while playing.
                    tbAnimPauseClick()
                    Exit Sub
                ElseIf e.ClickedItem Is tbAnimPlay Then
                    ' Starting the timer and syncing the menu check keeps mnuViewAnimate in step
                    ' with the play button.
                    AnimTimer.Start()
                    mnuViewAnimate.Checked = tbAnimPlay.Checked
                    Exit Sub
                ElseIf e.ClickedItem Is tbAnimMovie Then
                    mnuFileMovie.PerformClick()
                ElseIf e.ClickedItem Is tbAnimClose Then
                    tbAnimPauseClick()
                    tblAnim.Visible = False
                End If
            End With
            ' Redraws for the trackbar value set above, then disables tooltips if the timer is
            ' running.
            Await trkAnim_ValueChanged()
            ToolTip.Active = Not AnimTimer.Enabled
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

End Class
