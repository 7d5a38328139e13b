Partial Class frmSupport
    Inherits System.Windows.Forms.Form

    Private WithEvents dgeBranches As WRDB.Controls.DGVEditor
    Private WithEvents dgeConvGrp As WRDB.Controls.DGVEditor
    Private WithEvents dgePCodeGrp As WRDB.Controls.DGVEditor
    Private WithEvents dgePCodes As WRDB.Controls.DGVEditor
    Private WithEvents dgeStaGrp As WRDB.Controls.DGVEditor
    Private WithEvents dgeStations As WRDB.Controls.DGVEditor
    Private WithEvents dgeTracking As WRDB.Controls.DGVEditor
    Private WithEvents dgeValidation As WRDB.Controls.DGVEditor
    Private WithEvents dgeCriteria As WRDB.Controls.DGVEditor
    Private WithEvents dgeJournal As WRDB.Controls.DGVEditor

    Private Function ActiveGrid() As DataGridView
        ' Choose is 1-based, so the tab index is shifted by one, and the argument order must match
        ' the tab order. With no tab selected (-1), Choose gets 0 and returns Nothing.
        Return Choose(tabMain.SelectedIndex + 1, dgStations, dgPCodes, dgBranches, dgStaGrp, dgValidate, dgCriteria, dgTracking, dgJournal)
    End Function

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            UpdateTables()
            ' Index 6 is the Tracking tab, matching its position in ActiveGrid.
            If tabMain.SelectedIndex = 6 Then FillTrackingCombos()      'If applying to Tracking table, then go reset the tracking station/parameter combos with the latest records
            ResetGrids(5)
            LoadGroups()
        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub btnBuild_Click(sender As System.Object, e As System.EventArgs) Handles btnBuild.Click
        Dim frmSG As frmSupportGroup = New frmSupportGroup()
        frmSG.ShowDialog() 'Loads a form that allows the user to build the rows and fields for FullSupport, and loads each of these fields into its own group, as necessary.
        LoadTables(CType(-1, Data.clsProject.enumTableTypes))      'Reload table info after adding and grouping new fields
        LoadGrids()      ' (the grids then show the reloaded tables, as after Rename and Paste)
        ' A form shown with ShowDialog is hidden, not disposed, when closed, so it is disposed
        ' here after the reload.
        frmSG.Dispose()
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        If Data.modCommon.WarningMsg("This will check all Support tables and make sure that there are no missing support records. " & _
                        "For example, it is possible to change Stations records such that their Station Types do not exist in the StationTypes validation table. " & _
                        "All such omissions will be reported and you will have the opportunity to append missing records." & vbCrLf & vbCrLf & _
                        "Do you want to continue?") = System.Windows.Forms.DialogResult.OK Then
            Dim mods As Integer = 0
            ' This assumes the support tables form one contiguous run in the enum, from Stations
            ' to Tracking, and that each DataSet table is named after its enum value.
            For i As Data.clsProject.enumTableTypes = Data.clsProject.enumTableTypes.Stations To Data.clsProject.enumTableTypes.Tracking
                ' GetChanges returns Nothing when a table has no added, modified or deleted rows.
                If Not Project.DataSet.Tables(i.ToString()).GetChanges Is Nothing Then mods += Project.DataSet.Tables(i.ToString()).GetChanges.Rows.Count
            Next i
            ' The prompt appears only when there are pending changes. If the user declines to
            ' save, the check still runs; only a failed save stops it.
            If mods > 0 AndAlso _
                Data.modCommon.WarningMsg(String.Format("You have made changes to {0} rows in one or more of these Support tables. Do you want to write these changes to the database?", mods)) = System.Windows.Forms.DialogResult.OK AndAlso _
                Not UpdateTables() Then Return
            CheckRecords()
        End If
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' The group filter is reset to its first entry and reapplied before the free-form
            ' filter dialog opens on the grid.
            If tabMain.SelectedIndex = 0 Then
                cboStationGrpFilter.SelectedIndex = 0
                FilterStations()
            ElseIf tabMain.SelectedIndex = 1 Then
                cboPCodeGrpFilter.SelectedIndex = 0
                FilterPCodes()
            End If
            Dim frm As New frmFilter
            frm.DataGrid = ActiveGrid()
            frm.txtFilterString.Text = FilterString
            frm.ShowDialog(Me)
            ' The filter text is kept for the next use whatever the dialog result, because the
            ' result is not checked.
            FilterString = frm.txtFilterString.Text
            frm.Dispose() : frm = Nothing
        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

End Class
