' Pushes a station or P code choice in the Mon or Fld combo set down to the combos after it, then
' reloads data and redraws the graph. Each handler serves both sets and picks its branch by
' comparing the sender with the Mon combo. Dependent combos are disabled, refreshed one at a time
' in the order P, C, L, Q, and re-enabled as each finishes. Data is fetched only after all lists
' are rebuilt, and the graph is redrawn and zoomed last.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.Common
Imports System.Windows.Forms
Imports System.Windows.Forms.ListViewItem
Imports System.Math

Imports OfficeOpenXml
Imports ZedGraph
Imports WRDB.Webmap
Imports WRDB.Graph
Imports WRDB.Data

Partial Public Class frmTimeSeriesEditor
    Inherits Form

    Private Async Sub cboMonStationID_SelectionChangeCommitted(
        sender As Object, e As EventArgs) Handles cboMonStationID.SelectionChangeCommitted, cboFldStationID.SelectionChangeCommitted

        lblRefreshing.Text = "Refreshing lists..."
        lblRefreshing.Visible = True
        ' Curves are cleared first so no stale series shows while lists and data reload.
        Zed.GraphPane.CurveList.Clear()
        Zed.Refresh()

        ' Any sender other than cboMonStationID is handled as the Fld station combo.
        If sender Is cboMonStationID Then
            cboMonPCode.Enabled = False
            cboMonCCode.Enabled = False
            cboMonLCode.Enabled = False
            cboMonQCode.Enabled = False

            ' Each refresh is awaited before the next starts, and a combo stays disabled until its
            ' own list is rebuilt, so no pick can come from a half-filled list.
            Await RefreshMonPCodes()
            cboMonPCode.Enabled = True
            Await RefreshMonCCodes()
            cboMonCCode.Enabled = True
            Await RefreshMonLCodes()
            cboMonLCode.Enabled = True
            Await RefreshMonQCodes()
            cboMonQCode.Enabled = True

            ' The extra filters are hidden only when C, L and Q all still read "(Any"; a specific
            ' choice in any one keeps them shown.
            ShowMoreMonFilters(
              IIf(cboMonCCode.Text.StartsWith("(Any") AndAlso
                  cboMonLCode.Text.StartsWith("(Any") AndAlso
                  cboMonQCode.Text.StartsWith("(Any"),
                  enumShowHideToggle.Hide, enumShowHideToggle.Show))

            Await GetMonDataAsync()

            ' Outliers are recomputed only when action index 1 is selected, and only in the Mon
            ' branch.
            If cboAction.SelectedIndex = 1 Then RefreshOutliers()
        Else
            cboFldPCode.Enabled = False
            cboFldCCode.Enabled = False
            cboFldLCode.Enabled = False
            cboFldQCode.Enabled = False

            Await RefreshFldPCodes()
            cboFldPCode.Enabled = True
            Await RefreshFldCCodes()
            cboFldCCode.Enabled = True
            Await RefreshFldLCodes()
            cboFldLCode.Enabled = True
            Await RefreshFldQCodes()
            cboFldQCode.Enabled = True

            ShowMoreFldFilters(
              IIf(cboFldCCode.Text.StartsWith("(Any") AndAlso
                  cboFldLCode.Text.StartsWith("(Any") AndAlso
                  cboFldQCode.Text.StartsWith("(Any"),
                  enumShowHideToggle.Hide, enumShowHideToggle.Show))

            Await GetFldDataAsync()
        End If

        ' Runs for both branches, after the data load has finished.
        RefreshGraph()
        ZoomExtents()

    End Sub

    ''' <summary>
    ''' Same cascade as the station handler, but it starts below P and does not clear the graph
    ''' curves first.
    ''' </summary>
    Private Async Sub cboPCode_SelectionChangeCommitted(
        sender As Object, e As EventArgs) Handles cboMonPCode.SelectionChangeCommitted, cboFldPCode.SelectionChangeCommitted

        lblRefreshing.Text = "Refreshing lists..."
        lblRefreshing.Visible = True

        If sender Is cboMonPCode Then
            cboMonCCode.Enabled = False
            cboMonLCode.Enabled = False
            cboMonQCode.Enabled = False

            Await RefreshMonCCodes()
            cboMonCCode.Enabled = True
            Await RefreshMonLCodes()
            cboMonLCode.Enabled = True
            Await RefreshMonQCodes()
            cboMonQCode.Enabled = True

            Await GetMonDataAsync()

            If cboAction.SelectedIndex = 1 Then RefreshOutliers()
        Else
            cboFldCCode.Enabled = False
            cboFldLCode.Enabled = False
            cboFldQCode.Enabled = False

            Await RefreshFldCCodes()
            cboFldCCode.Enabled = True
            Await RefreshFldLCodes()
            cboFldLCode.Enabled = True
            Await RefreshFldQCodes()
            cboFldQCode.Enabled = True

            ShowMoreFldFilters(
              IIf(cboFldCCode.Text.StartsWith("(Any") AndAlso
                  cboFldLCode.Text.StartsWith("(Any") AndAlso
                  cboFldQCode.Text.StartsWith("(Any"),
                  enumShowHideToggle.Hide, enumShowHideToggle.Show))

            Await GetFldDataAsync()
        End If

        RefreshGraph()
        ZoomExtents()

    End Sub

End Class
