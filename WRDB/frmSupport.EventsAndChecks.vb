' Event handlers for the support-tables form send button clicks, combo-box selections and
' grid-editor events to the form's shared loaders (LoadTables, LoadGrids, LoadGroups), its Filter
' methods and SQL commands run through Project.DB. The group combos record themselves in
' LastCombo. Rename acts on that combo, and Paste sets it from the user's choice, so it decides
' which group table is changed. Handlers that change the database reload the affected tables
' first, then rebuild the grids and group lists. CheckCriteriaTable checks the changed Criteria
' rows and stops at the first bad one. CheckRecords compares code columns of Stations, PCodes and
' Tracking with their lookup tables and can add the values that are missing.
Imports System.ComponentModel
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmSupport
    Inherits Form

#Region "Form"
    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        Try
            ' The find dialog searches whichever grid ActiveGrid returns, so it follows the tab
            ' that is showing; any failure goes to the shared error dialog instead of escaping the
            ' handler.
            Dim fin As New frmFind
            fin.dgv = ActiveGrid()
            fin.ShowEx(Me)
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnGroups_Click(sender As Object, e As EventArgs) Handles btnGroups.Click
        Dim fsg As New frmSupportGroup With {
            .InitialGroupType = 2
        }
        ' The dialog is modal, so the reload below runs only after it closes; it is disposed only
        ' after the reload.
        fsg.ShowDialog()
        LoadTables(-1) 'we don't know which tables changed
        LoadGrids()     ' (as after Rename and Paste, so the grids show the groups built)
        fsg.Dispose()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.Main, enumHelpTopics.TablesGrid)
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        btnApply.PerformClick() 'we may need to save this table's changes before we can import (e.g., add Stations or PCodes)
        ' Runs the main form's import command, then reloads every table, because the import may
        ' have touched any of them.
        MainForm.mnuMgmtSupportImport.PerformClick()
        LoadTables(-1)
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        Dim tables As String
        ' Maps the tab index to the table name stored with the journal entry; tab 3 gives "StaGrp"
        ' and any index past 7 gives an empty name.
        Select Case tabMain.SelectedIndex
            Case 0
                tables = "Stations"
            Case 1
                tables = "PCodes"
            Case 2
                tables = "Branches"
            Case 3
                tables = "StaGrp"
            Case 4
                tables = "Validation"
            Case 5
                tables = "Criteria"
            Case 6
                tables = "Tracking"
            Case 7
                tables = "Journal"
            Case Else
                tables = ""
        End Select
        frmJournal.AddJournalEntry(Project, tables, frmJournal.enumJournalEntry.Misc)

        ' Adding an entry changes only the Journal table, so only that table is reloaded before
        ' the grids are rebuilt.
        LoadTables(clsProject.enumTableTypes.Journal)
        LoadGrids()
    End Sub

    Private Sub btnPaste_Click(sender As Object, e As EventArgs) Handles btnPaste.Click
        ' The user's choice here sets LastCombo, so Paste does not depend on which combo last had
        ' focus; Cancel leaves without changing anything.
        Select Case frmSelectOption.SelectOption(Me, "Paste Group", "Select which type of group you want to paste to:", , "Station Groups", "PCode Groups")
            Case frmSelectOption.enumResult.Button1
                LastCombo = cboStationGrp
            Case frmSelectOption.enumResult.Button2
                LastCombo = cboPCodeGrp
            Case frmSelectOption.enumResult.Cancel
                Exit Sub
        End Select
        Dim gn As String = LastCombo.Text
        ' Combo text that starts with "(" is a placeholder such as "(All Groups)", not a real
        ' group, so the input box below opens with no default name.
        If gn.StartsWith("(") Then gn = ""

        Dim gt, gt2, gc As String
        Dim st As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations
        If LastCombo Is cboStationGrp Then
            gt = "StaGrp" : gt2 = "StationGroup" : gc = "Station_ID"
            st = clsProject.enumTableTypes.Stations
        End If
        If LastCombo Is cboPCodeGrp Then
            gt = "PCodeGrp" : gt2 = "PCodeGroup" : gc = "PCode"
            st = clsProject.enumTableTypes.PCodes
        End If
        If LastCombo Is cboConvGrp Then
            gt = "ConvGrp" : gt2 = "ConvGroup" : gc = "ConvFrom"
            st = clsProject.enumTableTypes.ConvGrp
        End If
        ' Paste never offers conversion groups, so this branch runs only if LastCombo was set to
        ' cboConvGrp in another way.
        If st = clsProject.enumTableTypes.ConvGrp Then
            WarningMsg("This feature does not work for conversion groups.")
            Exit Sub
        End If

        Dim s As String = Clipboard.GetText

        'break text from clipboard into value pairs to be pasted (we may have one or two columns based on active grid)
        Dim values As New List(Of Tuple(Of String, String))
        ' A tab means each line holds a group name and a member; without a tab, every line is a
        ' member of one group that the user names.
        If s.Contains(vbTab) Then 'we should have two columns (Group,Station or PCode, Group,ConvFrom,ConvTo)

            Dim temp As String() = s.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            For Each v As String In temp
                If v.Trim <> "" Then
                    Dim v2 As String() = v.Split({vbTab}, StringSplitOptions.RemoveEmptyEntries)
                    ' Empty cells are dropped by RemoveEmptyEntries, so a line counts only its
                    ' filled columns; three or more filled columns stop the whole paste before
                    ' anything is inserted.
                    If v2.Length > 2 Then
                        WarningMsg("The text on the clipboard has more than two columns so the data cannot be pasted.")
                        Exit Sub
                    End If
                    ' Both values are trimmed and upper-cased, so pasted "grp1<tab>st 01 " is
                    ' stored as ("GRP1","ST 01").
                    values.Add(New Tuple(Of String, String)(v2(0).Trim.ToUpper, v2(1).Trim.ToUpper))
                End If
            Next
        Else 'we have only one column so ask user for active group name
            Dim gn2 As String = InputBox($"You are about to paste a single column to create a new {gt2}. Please enter the desired group name for the new entries:", "Paste Groups", gn)
            ' An empty reply, which includes pressing Cancel on the input box, ends the paste.
            If gn2 = "" Then Exit Sub
            Dim temp As String() = s.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            For Each v As String In temp
                values.Add(New Tuple(Of String, String)(gn2.Trim.ToUpper, v.Trim.ToUpper))
            Next
        End If
        ' The count shown is the number of parsed pairs, e.g. 12 clipboard lines give "Paste 12
        ' values".
        If WarningMsg($"Paste {values.Count} values into table {gt}?") = vbCancel Then Exit Sub

        For Each v As Tuple(Of String, String) In values
            ' Single quotes are doubled so a value such as O'NEIL stays inside the SQL literal; a
            ' negative result from ExecuteNonQuery is taken as a failed insert.
            If Project.DB.ExecuteNonQuery($"INSERT INTO {gt} ({gt2},{gc}) VALUES ('{v.Item1.Replace("'", "''")}','{v.Item2.Replace("'", "''")}')") < 0 Then
                ' Each failed row asks whether to go on, so rows inserted before a Cancel stay in
                ' the table.
                If WarningMsg($"Unable to add record ({v.Item1},{v.Item2}); perhaps your new name was too long or already exists. Do you want to continue with paste operation?") = vbCancel Then Exit Sub
            End If
        Next

        ' The member table for the group type is reloaded, then the grids and the group combo
        ' lists, so the new group names appear in the drop-downs.
        LoadTables(st)
        LoadGrids()
        LoadGroups()
        WarningMsg($"{values.Count} group names were added.")
    End Sub

    Private Sub btnRename_Click(sender As Object, e As EventArgs) Handles btnRename.Click
        Dim gt, gt2 As String
        Dim st As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations
        ' These tests pick the table, group-name column and table type from the combo that last
        ' had focus (set by cboStationGrp_LostFocus).
        If LastCombo Is cboStationGrp Then gt = "StaGrp" : gt2 = "StationGroup" : st = clsProject.enumTableTypes.Stations
        If LastCombo Is cboPCodeGrp Then gt = "PCodeGrp" : gt2 = "PCodeGroup" : st = clsProject.enumTableTypes.PCodes
        If LastCombo Is cboConvGrp Then gt = "ConvGrp" : gt2 = "ConvGroup" : st = clsProject.enumTableTypes.ConvGrp

        ' Placeholder entries such as "(All Groups)" cannot be renamed, and neither can anything
        ' when no group combo has been used yet.
        If LastCombo IsNot Nothing AndAlso LastCombo.Text.StartsWith("(") = False Then
            Dim gn As String = LastCombo.Text
            ' The new name is trimmed and upper-cased, matching how Paste stores group names.
            Dim gn2 As String = InputBox("Enter the new name for this group:", "Rename Group", gn).Trim.ToUpper
            If gn2 <> "" Then
                ' Every row carrying the old group name is updated in one statement, so n is the
                ' number of member rows renamed, not a count of groups.
                Dim n As Integer = Project.DB.ExecuteNonQuery($"UPDATE {gt} SET {gt2}='{gn2.Replace("'", "''")}' WHERE {gt2}='{gn.Replace("'", "''")}'")
                If n < 0 Then
                    WarningMsg("Unable to rename; perhaps your new name was too long.")
                    Exit Sub
                End If
                LoadTables(st)
                LoadGrids()
                LoadGroups()
                ' LoadGroups rebuilds the combo lists, so the renamed group is selected again
                ' afterwards by setting its text.
                LastCombo.Text = gn2
                WarningMsg($"{n} group names were changed.")
            End If
        Else
            WarningMsg("Please first select the desired group from the drop-down list that you want to rename.")
        End If
    End Sub

    Private Sub cboDisplay_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableGroup.SelectionChangeCommitted
        FilterTracking()
    End Sub

    Private Sub cboGrp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStationGrp.SelectedIndexChanged, cboConvGrp.SelectedIndexChanged, cboPCodeGrp.SelectedIndexChanged, cboRegGroup.SelectedIndexChanged
        ' Each group combo filters its own grid on the group column; the Exit Sub calls stop the
        ' later tests once the sender has matched.
        If sender Is cboStationGrp Then ResetFilter(dgStaGrp, "StationGroup", cboStationGrp.Text) : Exit Sub
        If sender Is cboPCodeGrp Then ResetFilter(dgPCodeGrp, "PCodeGroup", cboPCodeGrp.Text) : Exit Sub
        If sender Is cboConvGrp Then ResetFilter(dgConvGrp, "ConvGroup", cboConvGrp.Text) : Exit Sub
        If sender Is cboRegGroup Then ResetFilter(dgCriteria, "RegGroup", cboRegGroup.Text)
    End Sub

    Private Sub cboJournal_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboJournalDisplay.SelectionChangeCommitted, cboTableName.SelectionChangeCommitted, cboJournalType.SelectionChangeCommitted
        FilterJournal()
    End Sub

    Private Sub cboPCodeGrpFilter_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPCodeGrpFilter.SelectionChangeCommitted
        FilterPCodes()
    End Sub

    Private Sub cboStationGrpFilter_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboStationGrpFilter.SelectionChangeCommitted
        FilterStations()
    End Sub

    ''' <summary>
    ''' Focus loss or a committed selection on any of the three group combos records it as
    ''' LastCombo, the target for Rename.
    ''' </summary>
    Private Sub cboStationGrp_LostFocus(sender As Object, e As EventArgs) Handles cboStationGrp.SelectionChangeCommitted, cboStationGrp.LostFocus, cboPCodeGrp.SelectionChangeCommitted, cboPCodeGrp.LostFocus, cboConvGrp.SelectionChangeCommitted, cboConvGrp.LostFocus
        LastCombo = sender
    End Sub

    Private Sub cboValidate_SelectedIndexCommitted(sender As Object, e As EventArgs) Handles cboValidate.SelectionChangeCommitted
        ' The Static variable keeps the index that was showing before this change, starting at 0,
        ' from one call to the next.
        Static lastValidateIndex As Integer = 0
        ' The previous index is passed to UpdateValidateTable; when it returns False the grid is
        ' not refreshed and the remembered index is kept, so the next change passes the same
        ' previous index again.
        If UpdateValidateTable(lastValidateIndex, True) Then
            RefreshValidateGrid()
            lastValidateIndex = cboValidate.SelectedIndex
        End If
    End Sub

    Private Sub chkDropdown_Click(sender As Object, e As EventArgs) Handles chkStationDropdown.Click, chkPCodeDropDown.Click, chkCriteriaDropDown.Click
        ' The form is disabled while every grid is rebuilt for the new drop-down setting, so no
        ' input reaches grids that are being replaced.
        Me.Enabled = False
        ResetGrids(-1)
        Me.Enabled = True
    End Sub

    Private Sub dgeGrp_AfterContextMenu(sender As Object, e As ContextMenuEventArgs) Handles dgePCodeGrp.AfterContextMenu, dgeConvGrp.AfterContextMenu, dgeStaGrp.AfterContextMenu
        Dim dgeGrp As DGVEditor = sender
        Select Case e.ContextMenuType
            Case ContextMenuEventArgs.ContextMenuTypeEnum.group
                ' A group action on a selection wider than one cell is refused (Cancel) and the
                ' user is sent to the Rename button instead.
                If dgeGrp.MaxColSel - dgeGrp.MinColSel <> 0 OrElse dgeGrp.MaxRowSel - dgeGrp.MinRowSel <> 0 Then
                    WarningMsg("Use the Rename button to perform this action.")
                    e.Cancel = True
                End If
            Case ContextMenuEventArgs.ContextMenuTypeEnum.delete
                Dim combo As ComboBox = Nothing
                If sender Is dgeStaGrp Then combo = cboStationGrp
                If sender Is dgePCodeGrp Then combo = cboPCodeGrp
                If sender Is dgeConvGrp Then combo = cboConvGrp
                ' Index 0 is "(All Groups)", so a delete made with it selected emptied the whole
                ' table and the combo is reduced to that single placeholder.
                If combo.SelectedIndex = 0 Then
                    ' you have just deleted the entire table's contents.... empty first combo item
                    combo.Items.Clear()
                    combo.Items.Add("(All Groups)")
                End If
                ' Setting index 0 fires cboGrp_SelectedIndexChanged, which resets the grid filter
                ' to the placeholder entry.
                combo.SelectedIndex = 0
        End Select
        dgeGrp = Nothing
    End Sub

    Private Sub dge_ProgressChanged(sender As Object, e As ProgressEventArgs) Handles dgeBranches.ProgressChanged, dgeCriteria.ProgressChanged, dgePCodeGrp.ProgressChanged, dgePCodes.ProgressChanged, dgeStaGrp.ProgressChanged, dgeStations.ProgressChanged, dgeTracking.ProgressChanged, dgeValidation.ProgressChanged, dgeConvGrp.ProgressChanged, dgeJournal.ProgressChanged
        ' All ten grid editors report to the main form's progress bar on a 0–100 scale.
        MainForm.WriteProgress("Updating table", e.Percent, 100, e.CanCancel)
        ' The editor's Cancel flag follows the shared Cancellation token, so a cancel requested on
        ' the main form stops the grid update.
        e.Cancel = Cancellation.IsCancellationRequested()
    End Sub

    Private Sub dge_ProgressComplete(sender As Object) Handles dgeBranches.ProgressComplete, dgeCriteria.ProgressComplete, dgePCodeGrp.ProgressComplete, dgePCodes.ProgressComplete, dgeStaGrp.ProgressComplete, dgeStations.ProgressComplete, dgeTracking.ProgressComplete, dgeValidation.ProgressComplete, dgeConvGrp.ProgressComplete, dgeJournal.ProgressComplete
        MainForm.WriteProgress()
    End Sub

    Private Sub dgGrp_GotFocus(sender As Object, e As EventArgs) Handles dgStaGrp.GotFocus, dgPCodeGrp.GotFocus, dgConvGrp.GotFocus
        Dim dgv As DataGridView = sender
        ' Focusing a group grid refreshes the record count shown for that grid.
        UpdateNumRec(dgv)
    End Sub

    Private Sub dgJournal_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles dgJournal.DefaultValuesNeeded
        ' New journal rows are stamped with the current time and the configured user name before
        ' the user types anything.
        e.Row.Cells("Time_Stamp").Value = Now
        e.Row.Cells("User_Init").Value = ApplicationSettings.UserName
    End Sub

    Private Sub dgPCodes_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgPCodes.CellFormatting
        Dim dg As DataGridView = dgPCodes
        ' Only the composite WQX_ANALYTICALMETHOD_STRING column is formatted; e.ColumnIndex is -1
        ' for row-header cells, which are skipped.
        If e.ColumnIndex <> -1 AndAlso dg.Columns(e.ColumnIndex).Name.ToUpper = "WQX_ANALYTICALMETHOD_STRING" Then
            ' Joins context, ID and name with " ~ ", e.g. A, B and C show as "A ~ B ~ C"; the
            ' context column's name goes through GetValidObjectName, as in CheckRecords.
            Dim value As String = $"{dg(Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext"), e.RowIndex).Value} ~ {dg("WQX_AnalyticalMethodID", e.RowIndex).Value} ~ {dg("WQX_AnalyticalMethodName", e.RowIndex).Value}"
            ' When all three parts are empty the joined text is just the separators, so the cell
            ' is shown as null instead.
            If value = " ~  ~ " Then
                e.Value = DBNull.Value
            Else
                e.Value = value
            End If
        End If
        dg = Nothing
    End Sub

    Private Sub dgStations_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgStations.CellEnter
        Dim dg As DataGridView = dgStations
        ' The lat/long conversion link appears only when the grid can be edited and the current
        ' column's header is Latitude or Longitude.
        lnkConvertLatLong.Visible = dg.ReadOnly = False AndAlso (dg.Columns(e.ColumnIndex).HeaderText = "Latitude" Or dg.Columns(e.ColumnIndex).HeaderText = "Longitude")
        dg = Nothing
    End Sub
#End Region

#Region "Groups"
#End Region

#Region "Validate"
    Private Function CheckCriteriaTable() As Boolean
        Dim dtb As DataTable = Project.DataSet.Tables("Criteria")
        ' With no pending changes in Criteria there is nothing to check.
        If dtb.GetChanges Is Nothing Then Return True
        ' Later checks find columns by name; RegGroup must be the first column after RecID (the grid's first column).
        If dtb.Columns(IIf(dtb.Columns.Contains("RecID"), 1, 0)).ColumnName.ToUpper <> "REGGROUP" Then
            WarningMsg("The first column of the Criteria table MUST be associated with the Regulatory Group but it is not. This is because the table was upgraded from a prior version of WRDB and the field could not be placed in the correct position. Cancel your edits to the Criteria table and use the Database Explorer to delete the table; when you close the Explorer a properly formatted empty table will be created for you. If the table is not empty, you may wish to export the data first, then reimport it after the table is recreated.")
            Return False

        End If
        ' Only changed rows are checked; deleted rows are skipped because their values can no
        ' longer be read.
        For Each dtr As DataRow In dtb.GetChanges.Rows
            If dtr.RowState = DataRowState.Deleted Then Continue For
            If IsDBNull(dtr("CritGroup")) Or IsDBNull(dtr("PCode")) Then
                WarningMsg("Error! You must enter a Name and PCode for all rows in the Criteria table.")
                Return False
            End If
            If IsDBNull(dtr("Priority")) Then
                WarningMsg("The Priority column should not be <Null>. This should be a number that indicates which criteria override rule governs; the matching rule with the highest priority number will be applied. The base rule is determined from the PCode table which is assigned a priority of -1. For these overrides to be effective, you should enter values greater than -1.")
                Return False
            End If
            ' Each comma-separated item must be a whole month from 1 to 12: "3,7,12" passes, while
            ' "0", "13", "1.5" and "3,,4" fail, the empty item giving 0 through Val.
            If Not IsDBNull(dtr("Month_List")) AndAlso dtr("Month_List") <> "" Then
                Dim ca As String() = CStr(dtr("Month_List")).Split({","}, StringSplitOptions.None)
                For Each s As String In ca
                    Dim n As Integer = CInt(Val(s))
                    If s.Contains(".") Or n < 1 Or n > 12 Then
                        WarningMsg($"Error on row having Name = {dtr("CritGroup")} and PCode = {dtr("PCode")}; the Month List column must contain a comma-separated list of month numbers (1-12) or be empty (meaning the criteria applies to all months).")
                        Return False
                    End If
                Next
            End If
            Dim n0 As Integer = 0
            ' The station-type columns are taken by position from Station_ID through PlanRegion,
            ' so this check relies on their order in the table; cells holding only blanks count as
            ' empty.
            For i As Integer = dtb.Columns.IndexOf("Station_ID") To dtb.Columns.IndexOf("PlanRegion")
                If Not IsDBNull(dtr(i)) AndAlso Trim(dtr(i)) = "" Then dtr(i) = DBNull.Value
                If Not IsDBNull(dtr(i)) Then n0 += 1
            Next
            ' A row must name exactly one of these station columns: zero or two filled ones are
            ' both rejected.
            If n0 <> 1 Then
                WarningMsg($"Error on row having Name = {dtr("CritGroup")} and PCode = {dtr("PCode")}; you must enter a value in ONE of the Stations columns (e.g., Station ID to Water Plan Region).")
                Return False
            End If
            n0 = 0
            ' The Min_Criteria through Max_Criteria columns need at least one value, and both may
            ' be filled.
            For i As Integer = dtb.Columns.IndexOf("Min_Criteria") To dtb.Columns.IndexOf("Max_Criteria")
                If Not IsDBNull(dtr(i)) Then n0 += 1
            Next
            If n0 < 1 Then
                WarningMsg($"Error on row having Name = {dtr("CritGroup")} and PCode = {dtr("PCode")}; you must enter a value in ONE or BOTH of the Criteria columns.")
                Return False
            End If
        Next
        Return True
    End Function
#End Region

#Region "Database"

    'Enhanced 2/2/2010 for WQX compatibility
    Private Function CheckRecords() As Boolean
        ' Returns False when the user cancels during the adding of records or a SQL command fails,
        ' and True once every column has been checked.
        Using cts1 = New CancellationTokenSourceEx(Cancellation)

            Dim empty As Boolean = False
            ' Choose is 1-based: i picks the source table (1 Stations, 2 PCodes, 3 Tracking), and
            ' j picks one of its nine, nine or one columns.
            For i As Integer = 1 To 3
                MainForm.WriteProgress("Checking tables...", i, 3, False)
                Dim tableFromPCodes As String = Choose(i, "Stations", "PCodes", "Tracking")
                Dim columnCount As Integer = Choose(i, 9, 9, 1)
                Dim j As Integer
                For j = 1 To columnCount
                    Dim fromColumn As String = Choose(i, Choose(j, "Agency", "Station_Type", "Branch_ID", "Site_Type", "Basin_Name", "FIPS_Code", "WaterBodyType", "EcoRegion", "PlanRegion"), Choose(j, "Units", "WQX_CharacteristicName", "WQX_ResultSampFraction", "WQX_ResultMeasureUnit", Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext"), "WQX_AnalyticalMethodID", "WQX_AnalyticalMethodName", Project.DB.GetValidObjectName("WQX_AnalyticalMethodQualifType"), Project.DB.GetValidObjectName("WQX_AnalyticalMethodDesc")), Choose(j, "QCode"))

                    ' The lookup table matches by position, e.g. i=1, j=6 checks
                    ' Stations.FIPS_Code against FIPSCodes, and i=3, j=1 checks Tracking.QCode
                    ' against QCodes.
                    Dim tableFromValidation As String = Choose(i, Choose(j, "Agencies", "Validation", "Branches", "Validation", "Validation", "FIPSCodes", "Validation", "Validation", "Validation"), Choose(j, "Validation", "Validation", "Validation", "Validation", "WQXMethods", "WQXMethods", "WQXMethods", "WQXMethods", "WQXMethods"), Choose(j, "QCodes"))

                    Dim l As List(Of String) = Project.DB.GetRecordList(tableFromPCodes, fromColumn)

                    Dim l2 As List(Of String)
                    ' The shared Validation table keeps every field's allowed values in
                    ' Valid_Value, keyed by Field_Name; the dedicated tables use a column with the
                    ' same name as the source column.
                    If tableFromValidation = "Validation" Then
                        l2 = Project.DB.GetRecordList(tableFromValidation, "Valid_Value", $"WHERE Field_Name='{fromColumn}'")
                    Else
                        l2 = Project.DB.GetRecordList(tableFromValidation, fromColumn)
                    End If

                    Dim missingPCodes As New List(Of String)
                    For Each v As String In l
                        ' Blank values are never reported, and apostrophes are stripped before
                        ' comparing, so O'K is looked up as OK.
                        If v.Trim <> "" Then
                            If l2.Contains(v.Replace("'", "")) = False Then
                                missingPCodes.Add(v.Replace("'", ""))
                            End If
                        End If
                    Next

                    If missingPCodes.Count > 0 Then
                        ' The flag is set once any column has a missing value, and it picks the
                        ' closing message.
                        empty = True
                        Dim mps As New List(Of String)
                        mps.AddRange(missingPCodes)
                        ' Only 50 names are listed: with 73 missing, the message shows 50 and then
                        ' "(23 more not shown)"; the full list is still added.
                        If mps.Count > 50 Then
                            Dim sm2 = $"({mps.Count - 50} more not shown)" : mps.RemoveRange(50, mps.Count - 50)
                            mps.Add(sm2)
                        End If
                        Dim msg As String = $"The following items were found in the {fromColumn} field of the {tableFromPCodes} table, but not in the {tableFromValidation} table:\n\n{ArrayToCSV(mps.ToArray).Replace(",", ", ")}\n\nDo you want to add these missing records?"
                        If WarningMsg(msg) = DialogResult.OK Then
                            Dim n As Integer = 0
                            For Each mp As String In missingPCodes
                                ' Progress runs from 0 to Count-1, and the cancel check comes
                                ' before each record is added.
                                MainForm.WriteProgress("Adding validation records into " & tableFromValidation, n, missingPCodes.Count - 1, True)
                                If Cancellation.IsCancellationRequested() Then Return False
                                n += 1
                                Dim ct As String
                                If tableFromValidation = "Validation" Then
                                    ' The contains test above is case-sensitive, so a row
                                    ' differing only in case may exist; the case-insensitive
                                    ' delete removes it before the exact value is inserted,
                                    ' leaving one row.
                                    ct = $"DELETE FROM {Project.FullTableName(tableFromValidation)} WHERE Field_Name='{fromColumn}' AND UPPER(Valid_Value)='{mp.ToUpper.Replace("'", "")}'"
                                ElseIf tableFromValidation = "WQXMethods" Then
                                    ct = $"DELETE FROM {Project.FullTableName(tableFromValidation)} WHERE UPPER({fromColumn})='{mp.ToUpper.Replace("'", "")}'"
                                Else
                                    ct = $"DELETE FROM {Project.FullTableName(tableFromValidation)} WHERE UPPER({fromColumn})='{mp.ToUpper.Replace("'", "")}'"
                                End If
                                ' Only a SQLCommandException result stops the run; other return
                                ' values are treated as success.
                                If Project.DB.ExecuteNonQuery(ct) = clsProject.enumNonQueryExceptions.SQLCommandException Then
                                    WarningMsg("Unable to delete record before adding to table.", ct)
                                    Return False
                                End If
                                If tableFromValidation = "Validation" Then
                                    ct = $"INSERT INTO {Project.FullTableName(tableFromValidation)} (Field_Name,Valid_Value) VALUES ('{fromColumn}','{mp.Replace("'", "")}')"
                                ElseIf tableFromValidation = "WQXMethods" Then
                                    ' New WQXMethods rows get 'UNKNOWN' in the context column
                                    ' (in the ID column when the context is the missing value,
                                    ' in both for a name, qualifier type or description, as
                                    ' neither may be empty) along with the missing value.
                                    ct = $"INSERT INTO {Project.FullTableName(tableFromValidation)} ({If(j = 5, "WQX_AnalyticalMethodID", If(j = 6, "WQX_AnalyticalMethodIDContext", "WQX_AnalyticalMethodIDContext,WQX_AnalyticalMethodID"))},{fromColumn}) VALUES ({If(j > 6, "'UNKNOWN',", "")}'UNKNOWN','{mp.Replace("'", "")}')"
                                Else
                                    ' Dedicated lookup tables such as Agencies or QCodes get a row
                                    ' holding only the missing value.
                                    ct = $"INSERT INTO {Project.FullTableName(tableFromValidation)} ({fromColumn}) VALUES ('{mp.Replace("'", "")}')"
                                End If
                                If Project.DB.ExecuteNonQuery(ct) = clsProject.enumNonQueryExceptions.SQLCommandException Then
                                    WarningMsg("Unable to add new record to table.", ct)
                                    Return False
                                End If
                            Next
                        End If
                    End If
                Next
            Next

            ' The validation grid is refreshed so rows added here show up in it before the summary
            ' message.
            RefreshValidateGrid()
            If Not empty Then
                WarningMsg("Validation table records were found for all fields.", "", , , "Check Records")
            Else
                WarningMsg("All validation records updated", "", , , "Check Records")
            End If
            Return True
        End Using
    End Function

#End Region

End Class
