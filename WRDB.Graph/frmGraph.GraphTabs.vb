' Manages the graph form's tab pages, animation slider and graph-type switching. The code treats
' the last tab page as a trailing page after the graph pages, so new graphs are inserted at
' TabCount - 1 and the newest graph sits at TabCount - 2. Each graph page's Tag holds a
' clsGraphTab wrapping its ZedGraph control, and the other methods reach it through
' ActiveGraphTab. Moving the slider turns its position into a date, pushes that date into the
' active tab's series and redraws. Changing the graph type clears the series before loading
' default settings for the new type.
Option Explicit On

Imports System.Runtime.InteropServices
Imports WRDB.Graph.clsTable
Imports WRDB.Data
Imports ZedGraph
Imports WRDB.Controls

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    Private Async Sub tbTabs_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbTabs.DropDownItemClicked
        With TabGraph
            ' While settings are loading, a page is added directly without prompting. Otherwise,
            ' if the prompt returns False, selection goes back to the last graph page and the
            ' trailing page is not left selected.
            If e.ClickedItem.Text = "New..." Then
                If LoadingSettings Then
                    .TabPages.Insert(.TabCount - 1, "")
                    Await AddGraphTab(.TabPages(.TabCount - 2))
                Else
                    If Not Await PromptNewTab() Then
                        .SelectedIndex = .TabCount - 2
                    End If
                End If
            Else
                ' This relies on the drop-down items being in the same order as the tab pages.
                .SelectedIndex = tbTabs.DropDownItems.IndexOf(e.ClickedItem)
            End If
        End With
    End Sub

    Private Async Sub trkAnim_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles trkAnim.MouseUp
        Await trkAnim_ValueChanged()
    End Sub

    ''' <summary>
    ''' Works out the animation moment from the slider, updates the active tab's series to that
    ''' moment, then refreshes the tooltip, title and plot.
    ''' </summary>
    Private Async Function trkAnim_ValueChanged() As Task(Of Boolean)
        Using cts As New CancellationTokenSourceEx(Cancellation)
            With ActiveGraphTab()
                Dim ai As clsAnimationInfo = .AnimationInfo

                'Set date
                Dim d As Integer = CInt(1.0 * trkAnim.Value / (trkAnim.Maximum - trkAnim.Minimum) * ai.MaxDate.Subtract(ai.MinDate).TotalMinutes / ai.TimeStep)
                ' For BMD windows the slider value is used directly as an index into the stored
                ' times of the first BMD or BMD2 series. The file is reopened only for that lookup
                ' and then closed again.
                If ai.TimeWindow = enumTimeWindow.BMD Then
                    'Use actual dates
                    For Each s As clsSeries In .Series
                        Select Case s.Table.TableType
                            Case enumTableType.BMD
                                s.Table.dsBMD.Reopen()
                                d = trkAnim.Value
                                ai.DateTime = s.Table.dsBMD.Time(d)
                                s.Table.dsBMD.Close()
                                Exit For
                            Case enumTableType.BMD2
                                s.Table.dsBMD2.Reopen()
                                d = trkAnim.Value
                                ai.DateTime = s.Table.dsBMD2.NthMoment(d)
                                s.Table.dsBMD2.Close()
                                Exit For
                        End Select
                    Next
                Else
                    ai.DateTime = ai.MinDate.AddMinutes(d * ai.TimeStep)
                End If

                'Update series data
                Select Case .GraphType
                    Case enumGraphType.Animation, enumGraphType.Profile_Animation, enumGraphType.X_Y_Animation, enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
                        ' Prev/Next stay disabled while the series reload is awaited so that
                        ' stepping can't start another reload. The Finally block turns them back
                        ' on even if the reload fails or is cancelled.
                        tbAnimNext.Enabled = False
                        tbAnimPrev.Enabled = False
                        Try
                            Await .SetSeriesDateTime(ai.DateTime, , cts.Token)
                        Finally
                            tbAnimNext.Enabled = True
                            tbAnimPrev.Enabled = True
                        End Try
                End Select
                ToolTip.SetToolTip(trkAnim, ai.DateTime.ToString(modCommon.MyDateTimeFormat))
                ' The date tooltip is turned off while the animation timer is running.
                ToolTip.Active = Not AnimTimer.Enabled

                .SetGraphTitle()

                'Invalidate
                .Zed.Refresh()
            End With
            ToolTip.Active = Not AnimTimer.Enabled
        End Using

        Return True

    End Function

#Region "Graph tabs"

    ''' <summary>
    ''' Builds a ZedGraph control to fill the given page, attaches help text and a clsGraphTab to
    ''' the page's Tag, and names it "Graph n". Here n is TabCount - 1, so with one graph page plus
    ''' the trailing page, a second graph gets "Graph 2".
    ''' </summary>
    Private Async Function AddGraphTab(NewTab As TabPage, Optional ini As clsIniFile = Nothing) As Task(Of Boolean)
        'Add graph control to tab
        Dim g As New ZedGraphControl
        g.Dock = DockStyle.Fill

        Dim newTip As String = "Add series to this graph and control their formats using Tools | Manage Series or the Series toolbar button. General properties are set by clicking Tools | Options or clicking the Options toolbar button. Use the left mouse button or wheel to zoom; hold the wheel button to pan. Right-click for more options. See the online help for more information on this control."
        HelpProvider1.SetHelpString(g, newTip)
        HelpProvider1.SetShowHelp(g, True)

        With NewTab
            ' Selecting the new page first makes ActiveGraphTab refer to it below. A page inserted at the
            ' selected index leaves Mono showing the page selected before: the selection moves off and back.
            If TabGraph.SelectedIndex = TabGraph.TabCount - 2 Then TabGraph.SelectedIndex = TabGraph.TabCount - 1
            TabGraph.SelectedIndex = TabGraph.TabCount - 2
            .ImageIndex = 0

            .Controls.Add(g)
            .Tag = New clsGraphTab(g)

            .Text = "Graph " & TabGraph.TabCount - 1
            ActiveGraphTab.Name = .Text   'Initial name
            ' Settings are loaded here only outside a settings load, since during one the loader
            ' is already supplying them.
            ActiveGraphTab.ZoomExtents(Nothing, Nothing)    'Force some magic calculations in ZedGraph for log y-axes

            If Not LoadingSettings Then Await GraphForm.LoadSettings(ini)
        End With

        Return True
    End Function

    ''' <summary>
    ''' Public entry point that inserts the page before the trailing page, then resets animation
    ''' limits, loads settings and refreshes tab tooltips.
    ''' </summary>
    Public Async Function AddGraphTab(Optional ini As clsIniFile = Nothing) As Task(Of Boolean)
        'Don't add another new tab if we're just going to end up closing this one
        If ActiveGraphTab() IsNot Nothing AndAlso ActiveGraphTab().Series.Count = 0 Then Return False

        With TabGraph
            .TabPages.Insert(.TabCount - 1, "Graph " & .TabCount - 1)
            Await AddGraphTab(.TabPages(.TabCount - 2), ini)
            .SelectedIndex = .TabCount - 2
            .TabPages(.TabCount - 2).ImageIndex = 0

            ResetAnimationLimits()
            Await LoadSettings(ini)

            SetTabTooltip()
        End With

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Adds a series from the first open table to the first graph tab, covering the whole time
    ''' window with no aggregation on left axis 1. AxisChange rescales the axes before the redraw.
    ''' </summary>
    Public Async Function AddSeries(StationID As String, PCode As String) As Task(Of Boolean)
        With ActiveGraphTab(0)
            Await .AddSeries(OpenTables(0), StationID, PCode, Date.MinValue, enumTimeWindow.All, enumAggregationPeriod.None, StationID, PCode, "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing, "", "", False, Nothing)
            .Zed.AxisChange()
            .Zed.Refresh()
        End With

        Return True
    End Function

    Friend Async Function ChangeGraphType(GraphType As enumGraphType) As Task(Of Boolean)
        With ActiveGraphTab()
            If .Series.Count > 0 AndAlso Not ExpertMode Then
                ' Cancelling returns False before anything has changed. If the settings load fails
                ' after this point, False is returned with the series already cleared.
                If WarningMsg("Changing graph types will cause all existing series to be removed. Are you sure you want to continue?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Return False
            End If

            .Series.Clear()
            .Zed.GraphPane.CurveList.Clear()
            .GraphType = GraphType

            'Default to "new" settings for chosen graph type
            If Not Await LoadSettings() Then Return False

            .ResetAxes()
            .Zed.AxisChange()
            .Zed.Refresh()
            .Zed.GraphPane.Title.Text = "" 'Wipe out the default title
            .AnimationInfo.ToolbarVisible = False
            ' The animation toolbar is shown only for the graph types that animate (the profiles).
            Select Case .GraphType
                Case enumGraphType.Profile_Animation, enumGraphType.Animation, enumGraphType.X_Y_Animation, enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
                    .AnimationInfo.ToolbarVisible = True
            End Select

            EnableMenus()
            EnableGraphMenus()
            ' Keeps the form-level graph type and the checked menu and toolbar items in step with
            ' the tab, and marks the form modified.
            _GraphType = .GraphType
        End With

        CheckDropDownItem(mnuGraphType, GraphType)
        CheckDropDownItem(tbGraphType, GraphType)

        _IsModified = True

        Return True
    End Function

End Class
