' Routes user actions on the GIS map form into the shared async refresh methods: combo selections,
' a criteria change, animation timer ticks, trackbar changes and dropped files. Each async handler
' creates a cancellation source and passes its token, along with the progress object, to the
' refresh calls. Failures are reported through the error form or returned as False rather than
' thrown. The animation timer is stopped during each step and restarted only after the trackbar
' has moved.
#Region "Imports"

Imports System.IO
Imports System.Threading
Imports DotSpatial.Controls
Imports DotSpatial.Controls.Header
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Projections.Forms
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports wContour.Contour
Imports WRDB
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.Crosstab
Imports WRDB.Graph
Imports WRDB.Stats
Imports Href = WRDB.Data.Hyperlink

#End Region

Partial Public Class frmGIS
    Inherits Form

#Region "Control Events"

    Private Async Sub cbo_SelectionChangeCommitted(sender As Object, e As EventArgs) _
        Handles cboLayer.SelectionChangeCommitted, cboAggregation.SelectionChangeCommitted,
            cboVariable.SelectionChangeCommitted, cboStatistic.SelectionChangeCommitted

        ' Animation needs time-step aggregation and a chosen variable, because "Period of Record"
        ' produces a single summary, so otherwise the animation controls are disabled.
        tblAnim.Enabled = ((Not cboAggregation.Text = "Period of Record") And (Not cboVariable.Text = "None"))
        tbAnim.Enabled = tblAnim.Enabled

        Try
            Using _fcParams As New CancellationTokenSourceEx(Cancellation)
                GISMap.Focus()
                ' Disabled here and re-enabled in Finally, so the panel comes back even if a
                ' refresh throws.
                tblSelect.Enabled = False
                If sender Is cboStatistic Then
                    Await SelectionCriteriaChangedAsync()

                ElseIf sender Is cboAggregation Then
                    ' The combo index is cast directly, so the item order must match the
                    ' enumAggregate values.
                    Aggregate = CType(cboAggregation.SelectedIndex, enumAggregate)
                    ' As with Data > Aggregation: OutputData mode summarizes again, other modes restart the animation.
                    If Mode = enumMode.OutputData Then
                        Await SelectionCriteriaChangedAsync()
                    Else
                        Await ResetAnimationAsync()
                        Await RefreshStationsAsync(prog, _fcParams.Token)
                    End If

                ElseIf sender Is cboLayer Then
                    Await SelectionCriteriaChangedAsync()

                ElseIf sender Is cboVariable Then
                    Await SelectionCriteriaChangedAsync()

                ElseIf sender Is cboStationType Then
                    Await SummarizeStationDataAsync(prog, _fcParams.Token)
                    Await RefreshStationsAsync(prog, _fcParams.Token)
                End If
            End Using

        Catch ex As Exception
            frmError.ErrorMsg("", ex, WRDBProject)

        Finally
            tblSelect.Enabled = True
        End Try
    End Sub

#End Region

#Region "Animation and Trackbar"

    Private Async Sub AnimTimer_Tick(sender As Object, e As EventArgs) Handles AnimTimer.Tick
        ' Ticks that arrive while a frame is still rendering are dropped, not queued.
        If AnimationInfo.IsRendering Then
            Exit Sub
        End If
        ' Stopping first keeps a new tick from overlapping the awaited step.
        AnimTimer.Stop()
        IsCancelled = False
        ' Faster speeds skip frames: normal moves 1 step per tick, Turbo moves 2 and TurboX2 moves
        ' 4.
        Dim _inc As Integer = 1
        If AnimationInfo.Speed = enumSpeed.Turbo Then
            _inc = 2
        ElseIf AnimationInfo.Speed = enumSpeed.TurboX2 Then
            _inc = 4
        End If
        Application.DoEvents()

        Dim _IsChanged As Boolean = Await IncrementTrackbar(_inc)

        ' When IncrementTrackbar reports no change or a cancellation occurred, the timer stays
        ' stopped and the animation halts.
        If _IsChanged AndAlso (Not IsCancelled) Then

            AnimTimer.Start()

        End If
    End Sub

    Private Async Function ChangeTrackbarValue() As Task(Of Boolean)

        Try
            Using _fcParams As New CancellationTokenSource
                IsCancelled = False

                ' OutputData mode only updates the time step and redraws stations; other modes
                ' rebuild the trackbar.
                If Mode = enumMode.OutputData Then
                    SetAnimationTimeStep()
                    Await RefreshStationsAsync(prog, _fcParams.Token)
                Else
                    Await ResetTrackbar()
                End If

                ' Keeps open graph windows on the same frame as the map.
                GraphForms.ForEach(Sub(f) f.SetAnimationTrackbar(trkAnim.Value))
            End Using
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

#End Region

#Region "Form Events"

    Private Async Sub ctlMoreCriteria_CriteriaChanged() Handles ctlMoreCriteria.CriteriaChanged
        Await SelectionCriteriaChangedAsync()
    End Sub

#End Region

#Region "Drag and Drop"

    Private Async Sub frmGIS_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop

        Try
        Using _fcParams As New CancellationTokenSourceEx(Cancellation)

            ' FileDrop data is an array of paths, and each one is handled in turn.
            For _ind As Integer = 0 To CInt(e.Data.GetData(DataFormats.FileDrop).length - 1)
                Dim _filepath = CType(e.Data.GetData(DataFormats.FileDrop)(_ind), String)
                ' ToUpper makes the extension test case-insensitive, and other extensions are
                ' ignored.
                Select Case IO.Path.GetExtension(_filepath).ToUpper
                    Case ".GIS"
                        GISFileName = _filepath
                        ResetTitleBar()
                        ' Settings load before the animation reset and station refresh, so both
                        ' use the new configuration.
                        Await SettingsLoadAsync(_filepath, False, prog, _fcParams.Token)
                        Await ResetAnimationAsync()
                        Await RefreshStationsAsync(prog, _fcParams.Token)
                        mru.AddFile(GISFileName)
                    Case ".SHP"
                        ' Shapefiles are only added as layers and leave the current settings in
                        ' place.
                        AddLayer(_filepath, Nothing, False)
                    Case Else
                End Select
            Next
        End Using

        Catch ex As Exception
            frmError.ErrorMsg("", ex, WRDBProject)
        End Try
    End Sub

#End Region

End Class
