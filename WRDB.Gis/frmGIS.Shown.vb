' Prepares the GIS form when it is first shown, then provides a helper that steps the animation
' trackbar. The Shown handler disables the menus, toolbars and legend and sets IsLoading. It then
' awaits form initialization, sets the extents when no file is being loaded, and activates pan.
' Next it refreshes the web map and, unless in animate mode, the stations. A shared cancellation
' token passes through both async steps. The Finally block re-enables the controls whatever the
' outcome.
#Region "Imports"

Imports DotSpatial.Analysis
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports System.Drawing
Imports wContour
Imports WRDB.Graph
Imports WRDB.Controls
Imports WRDB.Data
Imports System.Diagnostics
Imports System.ComponentModel.Composition
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports ZedGraph
Imports System.Windows.Forms

#End Region

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Events"

    ''' <summary>
    ''' This is an Async Sub, so no caller can observe its exceptions; the Try block below is what
    ''' reports them.
    ''' </summary>
    Private Async Sub frmGIS_Shown(ByVal sender As Object,
                                   ByVal e As System.EventArgs) Handles Me.Shown

        Try

            ' The token source is disposed when the Using block ends, so its token is only valid
            ' for the awaits inside it.
            Using CTSrc As New CancellationTokenSourceEx(Cancellation)

                WriteProgress("Preparing GIS form...", False)

                Focus()
                mnuMain.Enabled = False
                tbMain.Enabled = False
                tblSelect.Enabled = False
                tblAnim.Enabled = False
                GISLegend.Enabled = False
                IsLoading = True
                Dim StartWatch As Stopwatch = Stopwatch.StartNew()

                'Initialize form
                Await InitializeFormAsync(prog, CTSrc.Token)
                ' Throws OperationCanceledException if cancelled during initialization, skipping
                ' every later step; the Catch below stays silent for that type.
                CTSrc.Token.ThrowIfCancellationRequested()

                SuspendMapUpdate = False

                'Set extents to project settings
                If LoadFile = "" Then
                    SetExtentsAndReproject()
                End If

                'Resize combos
                For i As Integer = 1 To 2
                    ' Choose is 1-based, so i=1 pairs cboAggregation with "Period of Record" and
                    ' i=2 pairs cboStatistic with "Maximum".
                    ResizeComboBox(Choose(i, cboAggregation, cboStatistic),
                                   CStr(Choose(i, "Period of Record", "Maximum")))
                Next

                'Set legend
                IsModified = False

                If WRDBGridLayer IsNot Nothing Then
                    mnuViewLegend.PerformClick()
                End If

                ' The elapsed time covers initialization, extents and combo sizing, but not the
                ' later map and station refreshes.
                If StartWatch.Elapsed.TotalSeconds > 30 Then
                    frmInfoMsg.ShowInfoMsg("GIS Performance", "It took a considerable amount of time to display the GIS form. Consider changing your GIS 'Quick' settings under Project preferences and/or add indices to data tables.")
                End If

                'Display map and activate pan
                GISMap.ActivateMapFunction(New MapFunctionSelectPan(GISMap))
                mnuViewSelect.Checked = True

                WriteStatus()
                GISMap.Visible = True
                Await WebMap.Refresh()

                GISMap.Refresh()
                'Zoom and filter stations based on extents
                If Mode <> enumMode.Animate Then
                    Await RefreshStationsAsync(prog, CTSrc.Token)
                End If

                Focus()

            End Using

        Catch ex As Exception
            ' Errors other than cancellation are shown to the user.
            If Not TypeOf ex Is OperationCanceledException Then
                frmError.ErrorMsg("", ex, WRDBProject)
            End If
        Finally
            ' Whether loading finished, failed or was cancelled, the controls are enabled again
            ' and the loading flag is cleared, so the form stays usable.
            mnuMain.Enabled = True
            tbMain.Enabled = True
            GISLegend.Enabled = True
            tblSelect.Enabled = True
            ' For example, aggregation "Daily" with variable "None" leaves animation disabled.
            tblAnim.Enabled = (cboAggregation.Text <> "Period of Record" And
                               cboVariable.Text <> "None")
            IsLoading = False
        End Try

    End Sub

#End Region

#Region "Methods/functions"

    Private Async Function IncrementTrackbar(NumSteps As Integer) As Task(Of Boolean)

        With trkAnim
            ' At the maximum the value wraps to the minimum whatever NumSteps is. Otherwise it
            ' advances, capped at the maximum: with Maximum 10, SmallChange 1, Value 8 and
            ' NumSteps 3, the result is Min(10, 11) = 10.
            If .Value = .Maximum Then
                .Value = .Minimum
            Else
                .Value = Math.Min(.Maximum, .Value + (.SmallChange * NumSteps))
            End If
        End With


        Return Await ChangeTrackbarValue()

    End Function

#End Region

End Class
