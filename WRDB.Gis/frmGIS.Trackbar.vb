Imports System.Threading
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Trackbar"

    ''' <summary>
    ''' Returns False only when updates are suspended or animation is not allowed. An exception is
    ''' reported and still returns True.
    ''' </summary>
    Private Async Function ResetTrackbar() As Task(Of Boolean)

        '   Resets the ...
        '       trackbar range
        '       tick frequency
        '       small and large change increment
        '       value

        '   ...for changes to the animation time duration

        Try

            Using cts As New CancellationTokenSource

                '   Abort if updates are suspended (changing project)
                '   or animation is not permitted

                If SuspendMapUpdate Or Not ModeSettings.AllowAnimation Then Return False

                '   Determine the unit of time in which this time 
                '   duration is expressed

                SetAnimationTimeStep()

                '   Skip the data update in output mode (we don't want to change
                '   the animation parameters in that mode)

                If Mode <> enumMode.OutputData Then

                    '   In animate mode (not output data mode), make sure
                    '   we have the correct time series data

                    If Mode = enumMode.Animate AndAlso AnimationInfo.dsData IsNot Nothing Then

                        Dim stat As clsData.enumAggregateFunction = Statistic()

                        ' With no variable chosen, CurrentResults is left as it was. Only the part
                        ' of the combo text before the first dash separator is passed as the
                        ' parameter.
                        If cboVariable.Text <> "None" Then

                            AnimationInfo.CurrentResults = AnimationInfo.dsData.GetResults(
                                AnimationInfo.StationList,
                                AnimationInfo.DataLinkageType,
                                cboVariable.Text.SplitString(DashSeparator, False, True)(0),
                                AnimationInfo.ThisDate,
                                AnimationInfo.NextDate,
                                stat,
                                prog
                            )
                        End If

                        '   Vectors too

                        If AnimationInfo.DataShowVectors Then

                            ' Vector components are always summarized by geometric mean, whatever
                            ' statistic is chosen for the scalar results.
                            AnimationInfo.CurrentVectors =
                                AnimationInfo.dsData.GetResults(
                                AnimationInfo.StationList,
                                AnimationInfo.DataXParm,
                                AnimationInfo.DataYParm,
                                AnimationInfo.ThisDate,
                                AnimationInfo.NextDate,
                                clsData.enumAggregateFunction.geoMean
                                )

                        End If

                    End If

                    Await RefreshStationsAsync(prog, cts.Token)

                End If

                ' Tooltips are turned off while animating and back on when paused.
                ToolTip.Active = Not AnimationInfo.IsAnimating

            End Using

        Catch ex As Exception

            ' Stop the timer first so that further ticks do not repeat the same failing update.
            AnimTimer.Stop()

            frmError.ErrorMsg("", ex, Nothing)

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Each case clamps the offset into Minimum..Maximum, so dates outside the range land on an end
    ''' of the trackbar.
    ''' </summary>
    Private Async Function ResetTrackbar(dt As Date) As Task(Of Boolean)
        '   Sets the value of the trackbar 
        '   ...to the given date

        Select Case AnimationInfo.TimeUnits

            Case enumTimeUnits.Minute

                trkAnim.Value =
                    CInt(Math.Max(
                            trkAnim.Minimum,
                            Math.Min(
                                    trkAnim.Maximum,
                                    dt.Subtract(AnimationInfo.MinDate).TotalMinutes)))

            Case enumTimeUnits.Hour

                trkAnim.Value =
                    CInt(Math.Max(
                            trkAnim.Minimum,
                            Math.Min(
                                    trkAnim.Maximum,
                                    dt.Subtract(AnimationInfo.MinDate).TotalHours)))

            Case enumTimeUnits.Day

                trkAnim.Value =
                    CInt(Math.Max(
                            trkAnim.Minimum,
                            Math.Min(
                                    trkAnim.Maximum,
                                    dt.Subtract(AnimationInfo.MinDate).TotalDays)))

            Case enumTimeUnits.Month

                ' A month is taken as 30 days. For example, 75 days gives 2.5, and CInt rounds
                ' half to even, so the value is 2.
                trkAnim.Value =
                    CInt(Math.Max(
                            trkAnim.Minimum,
                            Math.Min(
                                    trkAnim.Maximum,
                                    dt.Subtract(AnimationInfo.MinDate).TotalDays / 30)))

            Case enumTimeUnits.Year

                ' This counts calendar years only, so 31 Dec of one year to 1 Jan of the next
                ' counts as 1.
                trkAnim.Value =
                    Math.Max(
                            trkAnim.Minimum,
                            Math.Min(
                                    trkAnim.Maximum,
                                    dt.Year - AnimationInfo.MinDate.Year))

        End Select

        '   Movement to a new trackbar value implies a movement to a new
        '   animation time frame, so do all the data update, statistics
        '   update, map refresh, etc.

        Return Await ChangeTrackbarValue()

    End Function

    ''' <summary>
    ''' Returns False and skips all later steps when summarizing fails.
    ''' </summary>
    Private Async Function SelectionCriteriaChangedAsync() As Task(Of Boolean)

        Using cts As New CancellationTokenSourceEx(Cancellation)

            GISMap.Focus()

            '   Changing the date range in any way...
            '       dates allowed
            '       averaging period
            '       aggregation mode
            '   ...requires a selection change. Whenever this happens, 
            '       aggregate the data among all dates within each bin,
            '       recreate the grid scheme (if applicable), and 
            '       refresh the map

            If Await SummarizeStationDataAsync(prog, cts.Token) = False Then Return False

            CreateGridScheme(prog, cts.Token)

            CheckDropDownItem(mnuDataVariable, cboVariable.SelectedIndex)

            Await RefreshStationsAsync(prog, cts.Token)

            '   Reset the animation display

            Await ResetAnimationAsync()

            '   Reset the trackbar 
            '       back to its minimum
            '       range, limits, increment
            '   The data updates are included here.

            trkAnim.Value = Math.Min(trkAnim.Maximum, 0)
            ' The value is set first so the data reload inside starts from the beginning of the
            ' range.
            Await ResetTrackbar()
            ' The animation toolbar works only when a variable is chosen and the aggregation is
            ' not Period of Record.
            tblAnim.Enabled = cboAggregation.Text <> "Period of Record" And cboVariable.Text <> "None"
            picLegend.Visible = False

            '       ...and refresh the legend.

            picLegend.Visible = ((AnimationInfo.dsData IsNot Nothing OrElse WRDBGridLayer IsNot Nothing) AndAlso cboVariable.Text <> "None")
            picLegend.Refresh()
            ' The menu item and the toolbar button both mirror the legend's visibility.
            mnuViewLegend.Checked = picLegend.Visible
            tbLegend.Checked = picLegend.Visible

            RefreshCriteriaCheckButton()

            Return True

        End Using

    End Function

    Private Async Sub tbAnim_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
        Handles tbAnim.ItemClicked

        Dim tb As TrackBar

        Try

            tb = trkAnim

            If e.ClickedItem Is tbAnimBeg Then

                '   ---------------------
                '   Animation start
                '   ---------------------

                PauseAnim()

                ' Start, End, Next and Previous only move the value here. The data reload happens
                ' once in ChangeTrackbarValue below.
                tb.Value = tb.Minimum

            ElseIf e.ClickedItem Is tbAnimEnd Then

                '   ---------------------
                '   Animation end
                '   ---------------------

                PauseAnim()

                tb.Value = tb.Maximum

            ElseIf e.ClickedItem Is tbAnimNext Then

                '   ---------------------
                '   Animation next
                '   ---------------------

                PauseAnim()

                ' Stepping past Maximum wraps around to Minimum.
                If tb.Value + tb.SmallChange > tb.Maximum Then

                    tb.Value = tb.Minimum

                Else

                    tb.Value += tb.SmallChange

                End If

            ElseIf e.ClickedItem Is tbAnimPrev Then

                '   ---------------------
                '   Animation previous
                '   ---------------------

                PauseAnim()

                ' Stepping below Minimum wraps around to Maximum.
                If tb.Value - tb.SmallChange < tb.Minimum Then

                    tb.Value = tb.Maximum

                Else

                    tb.Value -= tb.SmallChange

                End If

            ElseIf e.ClickedItem Is tbAnimPause Then

                '   ---------------------
                '   Animation pause
                '   ---------------------

                '   Let all drawing finish for any time frame
                '
                '   Wait until rendering from any prior set to true/false is finished

                Await AwaitRendering()

                ' Pausing only after rendering has finished means no frame is left half drawn.
                ' Exit Sub skips the frame reload below.
                PauseAnim()

                Exit Sub

            ElseIf e.ClickedItem Is tbAnimPlay Then

                '   ---------------------
                '   Animation play
                '   ---------------------

                tbAnimPlay.Checked = Not tbAnimPlay.Checked

                If tbAnimPlay.Checked Then

                    '   Switching from not animating to animating,
                    '   set the timer to the correct interval

                    SetAnimTimerInterval()

                    ' Set before the timer starts, so the menu check and tooltip below see the
                    ' animating state.
                    AnimationInfo.IsAnimating = True

                    '   Disable non-anim controls in the application window

                    EnableAnim(False)

                    '   Start the timer

                    AnimTimer.Start()

                Else

                    PauseAnim()

                End If

                mnuViewAnimate.Checked = AnimationInfo.IsAnimating

            ElseIf e.ClickedItem Is tbAnimClose Then

                '   ---------------------
                '   Close
                '   ---------------------

                '   Do not proceed with stuff below until all rendering is finished

                Await AwaitRendering()

                ' Rendering has finished before the data table is hidden.
                PauseAnim()

                tblData.Visible = False

            ElseIf e.ClickedItem Is tbAnimSpeed Then

                '   ---------------------
                '   Animation speed
                '   ---------------------

                Exit Sub

            End If

            '   Reset the trackbar value: data retrieval, 
            '   clear the job queue, render a series of 
            '       images (time frames) with an ascending polygon color
            '       scale matching this animation time slice,
            '   ...and display the map

            Await ChangeTrackbarValue()

            ToolTip.Active = Not AnimationInfo.IsAnimating

        Catch ex As Exception

            frmError.ErrorMsg("", ex, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' The handler is on MouseUp, so dragging the thumb reloads data once on release rather than at
    ''' each position passed.
    ''' </summary>
    Private Async Sub trkAnim_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles trkAnim.MouseUp

        '   Reset the trackbar value in response to the user's
        '   repositioning of the trackbar thumb

        Await ChangeTrackbarValue()

    End Sub

#End Region 'Trackbar


End Class
