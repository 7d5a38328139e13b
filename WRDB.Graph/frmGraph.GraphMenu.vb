' Handles the graph form's menu and toolbar commands: histogram bin count, the X quantity of
' long-profile plots, time window, graph type, and the graph tab context menu. Each handler works
' on the tab returned by ActiveGraphTab, changes its settings, reloads series data asynchronously
' where needed, and then redraws the ZedGraph control with AxisChange and Refresh. Paired menu and
' toolbar drop-downs share item order, so one clicked index drives both checkmarks through
' CheckDropDownItem. Tab edits set _IsModified, and EnableMenus and EnableGraphMenus are called
' afterwards so the available commands match the new state.
Imports WRDB.Tables
Imports WRDB.Data
Imports WRDB.Controls
Imports System.Drawing.Printing
Imports ZedGraph

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when the active tab is a histogram; for any other graph type the handler changes
    ''' nothing.
    ''' </summary>
    Private Async Sub mnuGraphIntervals_Click(sender As Object, e As EventArgs) Handles mnuGraphIntervals.Click
        Dim Info As clsAnimationInfo
        Using Cancel As New Data.CancellationTokenSourceEx(Cancellation)
            With ActiveGraphTab()
                Info = .AnimationInfo
                If .GraphType = enumGraphType.Histogram Then
                    Dim NumIntervals As String = Info.NumIntervals
                    ' The prompt repeats until the entry is blank or numeric, and a blank entry
                    ' keeps the current bin count.
                    Do
                        NumIntervals = InputBox("Enter the number of histogram intervals (bins) you want to use:", "Histogram Intervals", Info.NumIntervals)
                    Loop Until NumIntervals = "" Or IsNumeric(NumIntervals)
                    If NumIntervals <> "" Then
                        Info.NumIntervals = NumIntervals
                    End If

                    ' Every series is cast to clsSeriesHistogram, given the shared bin count, and
                    ' reloaded one at a time before the axes are refit to the new bins.
                    For Each Series As clsSeriesHistogram In .Series
                        Series.NumIntervals = Info.NumIntervals
                        Await Series.GetData(Cancel.Token)
                    Next

                    ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                    .Zed.AxisChange()
                    .Zed.Refresh()
                End If
            End With
        End Using
    End Sub

    Private Async Sub mnuGraphPlotVersus_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphPlotVersus.DropDownItemClicked, tbPlotVersus.DropDownItemClicked

        Using Cancel As New Data.CancellationTokenSourceEx(Cancellation)
            ' The item's position in the drop-down is used directly as the profile X-plot value,
            ' so menu order must match the enum order.
            Dim i As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)

            Dim Tab As clsGraphTab = ActiveGraphTab()
            Dim Profile As clsSeriesLongProfile
            Dim SecondPoint As Double

            For Each Series As clsSeriesLongProfile In Tab.Series
                Profile = Series
                Profile.ProfXPlot = i
                ' Reads the property back after setting it, and leaves without touching checkmarks
                ' or tab state if it does not hold the requested value.
                If Profile.ProfXPlot = i Then
                    Await Profile.GetData(Cancel.Token)
                    ' SecondPoint ends up as the first X of the last series that has points; for
                    ' example, if that X is 12.5, both points of every "HIDDEN" curve are moved to
                    ' X = 12.5.
                    If Profile.ZedCurve.Points.Count > 0 Then SecondPoint = Profile.ZedCurve.Points(0).X
                Else
                    Exit Sub
                End If
            Next
            CheckDropDownItem(mnuGraphPlotVersus, i)
            CheckDropDownItem(tbPlotVersus, i)
            Tab.ProfileXPlot = i
            ' The river-mile range commands only make sense when plotting against river mile, so
            ' they are disabled otherwise.
            mnuGraphRMileRange.Enabled = Tab.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile
            tbRMileRange.Enabled = Tab.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile
            For Each j As LineItem In Tab.Zed.GraphPane.CurveList
                If j.Label.Text = "HIDDEN" Then
                    j.Points(0).X = SecondPoint
                    j.Points(1).X = SecondPoint
                End If
            Next
            ' Choose is 1-based, hence the +1: value 0 gives "River Mile", 1 gives "Distance", 2
            ' gives "Segment Number". The title changes only when the axis is set to auto-title.
            If clsAxis.AxisExtra(Tab.Zed.GraphPane.XAxis.Tag).AutoTitle Then Tab.Zed.GraphPane.XAxis.Title.Text = Choose(Tab.ProfileXPlot + 1, "River Mile", "Distance", "Segment Number")
            ResetAnimationLimits()
            EnableMenus()
            EnableGraphMenus()
            Await Tab.ResetProfileScales()
            Tab.Zed.AxisChange()
            Tab.Zed.Refresh()
        End Using
    End Sub

    Private Async Sub mnuGraphTimeWindow_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphTimeWindow.DropDownItemClicked, tbTimeWindow.DropDownItemClicked
        With ActiveGraphTab().AnimationInfo
            ' The clicked index is stored as the tab's time window before the series are updated
            ' to it.
            .TimeWindow = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)

            Await ActiveGraphTab().SetSeriesTimeWindow(.TimeWindow)

            CheckDropDownItem(mnuGraphTimeWindow, .TimeWindow)
            CheckDropDownItem(tbTimeWindow, .TimeWindow)
            ActiveGraphTab().Zed.Refresh()

            ' The animation step is taken from the TimeWindow entry for this index, converted with
            ' CInt.
            SetAnimationTimeStep(CInt(TimeWindow(.TimeWindow)))
        End With
    End Sub

    Private Async Sub mnuGraphType_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphType.DropDownItemClicked, tbGraphType.DropDownItemClicked
        _GraphType = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)

        ' When ChangeGraphType returns True, the manage command is run by simulating a click on
        ' its menu item.
        If Await ChangeGraphType(_GraphType) Then
            mnuToolsManage.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Serves both the Graph menu and the tab context menu; the identity of sender picks the
    ''' action.
    ''' </summary>
    Private Async Sub mnuTabGraph_Click(sender As Object, e As EventArgs) Handles mnuTabGraphAdd.Click, mnuTabGraphRemove.Click, mnuTabGraphRemoveAllButThis.Click, mnuTabGraphRename.Click, mnuTabGraphDuplicate.Click, mnuTabGraphApplyAll.Click, mnuTabAdd.Click, mnuTabCopy.Click, mnuTabRemove.Click, mnuTabRemoveAllButThis.Click, mnuTabRename.Click, mnuTabApplyAll.Click, mnuTabRemoveAll.Click, mnuTabGraphRemoveAll.Click
        Dim TabGraph As TabControlEx = Me.TabGraph
        If sender Is mnuTabGraphAdd Or sender Is mnuTabAdd Then
            ' If no new tab is created, selection moves to TabCount - 2, the same last page that
            ' the removal loops below leave alone.
            If Not Await PromptNewTab() Then Me.TabGraph.SelectedIndex = Me.TabGraph.TabCount - 2
        ElseIf sender Is mnuTabGraphDuplicate Or sender Is mnuTabCopy Then
            ' The copy is inserted right after the current tab, so the source tab stays at index i
            ' - 1 and its X scale limits are copied from there.
            Dim i As Integer = TabGraph.SelectedIndex + 1
            TabGraph.TabPages.Insert(i, "Copy of " & TabGraph.SelectedTab.Text)
            With TabGraph.TabPages(i)
                Dim NewTab As clsGraphTab = Await clsGraphTab.Clone(ActiveGraphTab(Me.TabGraph.SelectedIndex))
                NewTab.Zed.Dock = DockStyle.Fill
                .Tag = NewTab
                .Controls.Add(NewTab.Zed)
                NewTab.Zed.AxisChange()
                NewTab.Zed.Refresh()
                .ImageIndex = 0
            End With
            TabGraph.SelectedIndex = i
            ActiveGraphTab.Name = TabGraph.SelectedTab.Text
            ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Min = ActiveGraphTab(i - 1).Zed.GraphPane.XAxis.Scale.Min
            ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Max = ActiveGraphTab(i - 1).Zed.GraphPane.XAxis.Scale.Max
            ActiveGraphTab.Zed.AxisChange()
            _IsModified = True
        ElseIf sender Is mnuTabGraphRemove Or sender Is mnuTabRemove Then
            If ExpertMode OrElse WarningMsg("Are you sure you want to permanently remove the graph tab named " & TabGraph.SelectedTab.Text & "?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                TabGraph.TabPages.Remove(TabGraph.SelectedTab)
                _IsModified = True
            End If
        ElseIf sender Is mnuTabGraphRemoveAllButThis Or sender Is mnuTabRemoveAllButThis Then
            If ExpertMode OrElse WarningMsg("Are you sure you want to permanently remove all graph tabs except the current one named " & TabGraph.SelectedTab.Text & "?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                Dim CurrentIndex As Integer = TabGraph.SelectedIndex
                ' Counts down so each RemoveAt does not shift pages still to be visited, and
                ' starts at TabCount - 2 so the last page is kept. With four pages and page 1
                ' selected, pages 2 and 0 go, and the kept tab becomes index 0.
                For i As Integer = TabGraph.TabCount - 2 To 0 Step -1
                    If i <> CurrentIndex Then
                        TabGraph.TabPages.RemoveAt(i)
                    End If
                Next
                TabGraph.SelectedIndex = 0
                _IsModified = True
            End If
        ElseIf sender Is mnuTabGraphRemoveAll Or sender Is mnuTabRemoveAll Then
            If ExpertMode OrElse WarningMsg("Are you sure you want to permanently remove all graph tabs?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                Dim SelectedIndex As Integer = TabGraph.SelectedIndex
                For i As Integer = TabGraph.TabCount - 2 To 0 Step -1
                    TabGraph.TabPages.RemoveAt(i)
                Next
                ' After everything is cleared, a fresh page is inserted at index 0 and filled by
                ' AddGraphTab so the form still has a graph to show.
                TabGraph.TabPages.Insert(0, "")
                Await AddGraphTab(TabGraph.TabPages(0), Nothing)
                TabGraph.SelectedIndex = 0
                _IsModified = True
            End If
        ElseIf sender Is mnuTabGraphRename Or sender Is mnuTabRename Then
            ' An empty entry, which is also what a cancelled InputBox returns, leaves the name
            ' unchanged.
            Dim Name As String = InputBox("Enter the New name for this tab:", "Rename Tab", TabGraph.TabPages(TabGraph.SelectedIndex).Text)
            If Name <> "" Then
                TabGraph.TabPages(TabGraph.SelectedIndex).Text = Name
                ActiveGraphTab.Name = Name
                _IsModified = True
            End If
        ElseIf sender Is mnuTabGraphApplyAll Or sender Is mnuTabApplyAll Then
            ' Checked is read late-bound from sender, and both menu copies are set to the same
            ' value so they stay in step.
            ApplyToAllTabs = sender.Checked
            mnuTabGraphApplyAll.Checked = ApplyToAllTabs
            mnuTabApplyAll.Checked = ApplyToAllTabs
        End If
        ' Runs after every action so menus and any open table or statistics forms reflect the new
        ' tab set.
        EnableMenus()
        EnableGraphMenus()
        If Not (TableForm Is Nothing) Then TableForm.Refresh()
        If Not (StatsForm Is Nothing) Then StatsForm.Refresh()
        TabGraph.Select()
    End Sub

End Class
