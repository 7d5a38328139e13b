' Handles the time series editor's action selector and its field-data filter combos. Choosing an
' action first hides every action-specific control, then shows and relabels only the controls that
' action uses. For drift correction and correlate-missing, it also loads field data. Each path
' ends by resetting layers, possibly resetting pending edits, and redrawing the graph. The filter
' handlers refetch data and then redraw and zoom. All handlers are Async Sub, so the UI stays live
' during each Await and the steps after it run only once the fetch completes.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Speech
Imports Microsoft.VisualBasic.FileIO
Imports MathNet.Numerics.Statistics
Imports Microsoft.Web.WebView2.WinForms
Imports Microsoft.Web.WebView2.Core
Imports Shell = Microsoft.WindowsAPICodePack.Shell

Partial Public Class frmTimeSeriesEditor
    Inherits Form

    ''' <summary>
    ''' Runs whenever the action index changes, including when code sets it. PendingAction takes the
    ''' new index first so that helpers called during setup see the chosen action.
    ''' </summary>
    Private Async Sub cboAction_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAction.SelectedIndexChanged
        PendingAction = cboAction.SelectedIndex

        ' Paired with ResumeLayout below so the many visibility changes cause a single relayout.
        ' Layout also stays suspended across the Await calls inside the Select Case.
        TableLayoutPanel2.SuspendLayout()
        'does not need to be at top of this routine, helps to quickly hide these controls
        lblFld.Visible = False
        lnkFldShow.Visible = False
        lblFldTable.Visible = False
        lblFldStationID.Visible = False
        lblFldPCode.Visible = False
        lblFldCCode.Visible = False
        lblFldLCode.Visible = False
        lblFldQCode.Visible = False
        cboFldTable.Visible = False
        cboFldStationID.Visible = False
        cboFldPCode.Visible = False
        cboFldCCode.Visible = False
        cboFldLCode.Visible = False
        cboFldQCode.Visible = False

        chkPermanentlyDeleteAdjust.Visible = False
        lblQCode.Visible = False
        cboQCode.Visible = False
        lblOutlierMin.Visible = False
        txtOutlierMin.Visible = False
        lblOutlierMax.Visible = False
        txtOutlierMax.Visible = False

        ' Re-enabled on every change because only the drift correction branch disables it;
        ' otherwise it would stay disabled after leaving that action.
        tbSelectWin.Enabled = True

        Select Case PendingAction
            Case enumAction.DeleteSelected, enumAction.DeleteOutliers
                chkPermanentlyDeleteAdjust.Text = "&Permanently Delete Selected Points"
                chkPermanentlyDeleteAdjust.Visible = True
                lblQCode.Text = "Deleted &QCode:"
                ' The QCode picker matters only when points are flagged instead of removed, so it
                ' follows the checkbox state.
                lblQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked
                cboQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked
                chkHideQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked

                ' Outliers are recomputed before the min and max boxes appear, so they reflect the
                ' current data.
                If PendingAction = enumAction.DeleteOutliers Then
                    RefreshOutliers()

                    lblOutlierMin.Text = "Mi&nimum Outlier:"
                    lblOutlierMin.Visible = True
                    txtOutlierMin.Visible = True
                    lblOutlierMax.Text = "Ma&ximum Outlier:"
                    lblOutlierMax.Visible = True
                    txtOutlierMax.Visible = True
                End If
            Case enumAction.ChangeQCodes
                ' Forced off because this action never deletes. The checkbox itself stays hidden,
                ' since it was hidden above.
                chkPermanentlyDeleteAdjust.Checked = False
                lblQCode.Text = "New &QCode:"
                lblQCode.Visible = True
                cboQCode.Visible = True
                chkHideQCode.Visible = True

            Case enumAction.AutoDriftCorr, enumAction.ManualDriftCorr
                tbSelectWin.Enabled = False
                chkPermanentlyDeleteAdjust.Text = "&Permanently Delete Original Points"
                chkPermanentlyDeleteAdjust.Visible = True
                ' Drift correction defaults to replacing the original points. The QCode label text
                ' is changed here, but the label and picker keep the hidden state set above.
                chkPermanentlyDeleteAdjust.Checked = True

                lblQCode.Text = "Adjusted &QCode:"

                If PendingAction = enumAction.ManualDriftCorr Then
                    lblOutlierMin.Text = "&Starting Adjustment:"
                    lblOutlierMin.Visible = True
                    ' The outlier boxes are reused as start and end adjustments and are reset to 0
                    ' each time this action is chosen.
                    txtOutlierMin.Text = 0
                    lblOutlierMax.Text = "&Ending Adjustment:"
                    lblOutlierMax.Visible = True
                    txtOutlierMax.Text = 0
                    txtOutlierMin.Visible = True
                    txtOutlierMax.Visible = True
                End If

                lblFld.Visible = True
                lnkFldShow.Visible = True
                lblFldTable.Visible = True
                lblFldStationID.Visible = True
                lblFldPCode.Visible = True
                lblFldCCode.Visible = False
                lblFldLCode.Visible = False
                lblFldQCode.Visible = False
                cboFldTable.Visible = True
                cboFldStationID.Visible = True
                cboFldPCode.Visible = True
                cboFldCCode.Visible = False
                cboFldLCode.Visible = False
                cboFldQCode.Visible = False

                ' The extra filters open only if at least one code combo has a real choice. For
                ' example, CCode "(Any)", LCode "(Any)" and QCode "01" gives Show; all three
                ' "(Any…" gives Hide.
                ShowMoreFldFilters(IIf(cboFldCCode.Text.StartsWith("(Any") AndAlso
                    cboFldLCode.Text.StartsWith("(Any") AndAlso
                    cboFldQCode.Text.StartsWith("(Any"), enumShowHideToggle.Hide, enumShowHideToggle.Show))

                Await GetFldDataAsync()

                ' The window select tool was disabled above, so if it was active, the plain select
                ' tool is clicked instead. The current selection is then cleared.
                If tbSelectWin.Checked Then tbSelect.PerformClick()
                tbSelectNone.PerformClick()

            Case enumAction.InterpolateMissing
                chkPermanentlyDeleteAdjust.Checked = False
                cboQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked

                lblOutlierMin.Text = "D&ata Threshold (hr):"
                lblOutlierMin.Visible = True
                ' Defaults the data threshold to 1 hour. The hidden max box is zeroed so no stale
                ' outlier value carries over.
                txtOutlierMin.Text = 1
                txtOutlierMax.Text = 0
                txtOutlierMin.Visible = True

                lblQCode.Text = "Interpolated &QCode:"
                lblQCode.Visible = True
                chkHideQCode.Visible = True

            Case enumAction.CorrelateMissing
                chkPermanentlyDeleteAdjust.Checked = False
                cboQCode.Visible = Not chkPermanentlyDeleteAdjust.Checked

                lblOutlierMin.Text = "D&ata Threshold (hr):"
                lblOutlierMin.Visible = True
                txtOutlierMin.Text = 1
                txtOutlierMax.Text = 0
                txtOutlierMin.Visible = True

                lblQCode.Text = "Interpolated &QCode:"
                lblQCode.Visible = True
                chkHideQCode.Visible = True

                ' Unlike drift correction, every field filter row is shown here, and the show/hide
                ' state is not recomputed.
                lblFld.Visible = True
                lnkFldShow.Visible = True
                lblFldTable.Visible = True
                lblFldStationID.Visible = True
                lblFldPCode.Visible = True
                lblFldCCode.Visible = True
                lblFldLCode.Visible = True
                lblFldQCode.Visible = True
                cboFldTable.Visible = True
                cboFldStationID.Visible = True
                cboFldPCode.Visible = True
                cboFldCCode.Visible = True
                cboFldLCode.Visible = True
                cboFldQCode.Visible = True

                Await GetFldDataAsync()

        End Select
        TableLayoutPanel2.ResumeLayout()

        ResetLayers()

        ' Set again after the awaits so it matches the combo's current index, even if it changed
        ' while they ran.
        PendingAction = cboAction.SelectedIndex

        ' An enabled Update button means edits are pending; they are discarded so they are not
        ' applied under the new action.
        If btnUpdate.Enabled Then btnReset.PerformClick()

        RefreshGraph()

    End Sub

    ''' <summary>
    ''' Shared by the CCode and LCode field combos. Only a committed user choice triggers a refetch,
    ''' so setting the combo from code does not reload data.
    ''' </summary>
    Private Async Sub cboFldCCode_SelectionChangeCommitted(sender As Object, e As EventArgs) _
        Handles cboFldCCode.SelectionChangeCommitted, cboFldLCode.SelectionChangeCommitted

        'only called when the user commits a selection
        '   doesn't repeat on indexchanged
        Await GetFldDataAsync()

        RefreshGraph()
        ZoomExtents()

    End Sub

    ''' <summary>
    ''' Every dependent combo is disabled first, and each is re-enabled only after its own list is
    ''' refreshed, in the order station, PCode, CCode, LCode, QCode. This prevents choosing from a
    ''' list that is still being rebuilt.
    ''' </summary>
    Private Async Sub cboFldTable_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboFldTable.SelectionChangeCommitted
        cboFldStationID.Enabled = False
        cboFldPCode.Enabled = False
        cboFldCCode.Enabled = False
        cboFldLCode.Enabled = False
        cboFldQCode.Enabled = False

        Await RefreshFldStationIDs()
        cboFldStationID.Enabled = True
        Await RefreshFldPCodes()
        cboFldPCode.Enabled = True
        Await RefreshFldCCodes()
        cboFldCCode.Enabled = True
        Await RefreshFldLCodes()
        cboFldLCode.Enabled = True
        Await RefreshFldQCodes()
        cboFldQCode.Enabled = True

        ' Recomputed because the refreshed lists may now hold specific codes. The rule is the same
        ' as in the action handler.
        ShowMoreFldFilters(IIf(cboFldCCode.Text.StartsWith("(Any") AndAlso
            cboFldLCode.Text.StartsWith("(Any") AndAlso
            cboFldQCode.Text.StartsWith("(Any"), enumShowHideToggle.Hide, enumShowHideToggle.Show))

        Await GetFldDataAsync()

        RefreshGraph()
        ZoomExtents()

    End Sub

    ''' <summary>
    ''' Shared by the monitoring LCode, CCode and QCode combos and the field QCode combo. The
    ''' refreshing label is shown here but is not hidden in this routine.
    ''' </summary>
    Private Async Sub cboLCode_SelectionChangeCommitted(sender As Object, e As EventArgs) _
        Handles cboMonLCode.SelectionChangeCommitted, cboMonCCode.SelectionChangeCommitted, cboMonQCode.SelectionChangeCommitted, cboFldQCode.SelectionChangeCommitted

        'only called onchange after initial screen load
        '   doesn't repeat on indexchanged
        lblRefreshing.Text = "Refreshing lists..."
        lblRefreshing.Visible = True

        ' Only at action index 1 are outliers recomputed before the data reloads.
        If cboAction.SelectedIndex = 1 Then RefreshOutliers()
        ' Monitoring data is fetched before field data, and the graph is redrawn and zoomed only
        ' after both complete.
        Await GetMonDataAsync()
        Await GetFldDataAsync()

        RefreshGraph()
        ZoomExtents()
    End Sub
End Class
