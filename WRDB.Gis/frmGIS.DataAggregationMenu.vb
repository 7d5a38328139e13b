' Handles two data-view menu commands on the GIS form: choosing a time-aggregation level and
' jumping the animation to a typed date. Picking a level stores it, turns the animation controls
' on or off, and syncs the menu check and combo text. It then either re-summarizes station data or
' resets the animation, and finally refreshes stations. The date jump parses input and hands it to
' ResetTrackbar.
Imports WRDB.Graph
Imports DotSpatial
Imports DotSpatial.Data
Imports System.ComponentModel.Composition
Imports System.ComponentModel.Composition.Hosting
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports DotSpatial.Topology
Imports DSPermissions = DotSpatial.Permissions
Imports WRDB.Data
Imports WRDB.Data.Tethys
Imports WRDB.Generic
Imports Ookii.Dialogs.WinForms
Imports DotSpatial.Projections
Imports WRDB.Controls
Imports WRDB.Webmap
Imports System.Web
Imports DotSpatial.Serialization
Imports DotSpatial.Analysis
Imports DotSpatial.Projections.Forms

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Data View Events"
    Private Async Sub mnuDataAggregate_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuDataAggregation.DropDownItemClicked
        ' Disposed in Finally, so it is released even when an awaited step throws.
        Dim cancel As New WRDB.Data.CancellationTokenSourceEx(Cancellation)
        Try
            If e.ClickedItem Is mnuAggregateNone Then
                Me.Aggregate = enumAggregate.None
            ElseIf e.ClickedItem Is mnuAggregatePOR Then
                Me.Aggregate = enumAggregate.POR
            ElseIf e.ClickedItem Is mnuAggregateHour Then
                Me.Aggregate = enumAggregate.Hour
            ElseIf e.ClickedItem Is mnuAggregateDay Then
                Me.Aggregate = enumAggregate.Day
            ElseIf e.ClickedItem Is mnuAggregateMonth Then
                Me.Aggregate = enumAggregate.Month
            ElseIf e.ClickedItem Is mnuAggregateGrowing Then
                Me.Aggregate = enumAggregate.Growing
            ElseIf e.ClickedItem Is mnuAggregateAnnual Then
                Me.Aggregate = enumAggregate.Annual
            End If
            ' Animation controls are enabled for every level except POR; picking Day enables all
            ' three, picking POR disables them.
            tblAnim.Enabled = Me.Aggregate <> enumAggregate.POR
            mnuViewAnimate.Enabled = Me.Aggregate <> enumAggregate.POR
            mnuViewAnimateSpeed.Enabled = Me.Aggregate <> enumAggregate.POR

            CheckDropDownItem(mnuDataAggregation, CType(e.ClickedItem, ToolStripMenuItem))
            ' Strips menu mnemonics, so "&Day" becomes "Day".
            cboAggregation.Text = e.ClickedItem.Text.Replace("&", "")

            ' Only output-data mode recomputes summaries; other modes just reset the animation,
            ' and stations are refreshed in both cases.
            If Me.Mode = enumMode.OutputData Then
                Await SummarizeStationDataAsync(prog, cancel.Token)
            Else
                Await ResetAnimationAsync()
            End If
            Await RefreshStationsAsync(prog, cancel.Token)
            WriteStatus()
        Finally
            cancel.Dispose()
        End Try
    End Sub
    Private Async Sub mnuDataDateTime_Click(sender As Object, e As System.EventArgs) Handles mnuDataDateTime.Click
        Dim input As String = InputBox("Enter date or date-time you wish to jump to:", "Jump to Date", AnimationInfo.MinDate.ToShortDateString)
        ' A blank entry returns without change; the prompt defaults to the animation's earliest
        ' date.
        If input.Trim = "" Then Return
        Dim newdate As Date = AnimationInfo.MinDate
        ' Text that does not parse also returns silently.
        If Not Date.TryParse(input, newdate) Then Return
        Await ResetTrackbar(newdate)
    End Sub
#End Region

End Class
