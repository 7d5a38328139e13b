' Handlers for the support form's grids normalise what users type and keep each grid's record
' count current. The dgValidate handler caps the length of each valid value, and the other cell
' handlers uppercase code-like columns. The parameter grid's handler also splits a combined
' analytical-method string into three columns. The filter routines rebuild the binding-source
' filters for stations, parameters, tracking and journal. The lifecycle handlers gate buttons by
' login and role, and on close they save the checkbox states and window position.
Imports WRDB.Data
Imports WRDB.Webmap
Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when an edit in the valid-values grid ends. The list chosen in cboValidate sets the
    ''' maximum length and the casing rule.
    ''' </summary>
    Private Sub dgValidate_CellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgValidate.CellEndEdit
        Try
            'Truncate field to allowable length
            Dim lstCaps As New List(Of String)
            lstCaps.AddRange(New String() {"SCODE", "LCODE", "AGENCY", "STATION_TYPE", "CONVERT_TO", "BASIN_NAME", "WATERBODYTYPE", "ECOREGION", "PLANREGION",
                                           "PQUAL", "UNITS", "SAMPLE_TYPE", "TEST_TYPE", "SITE_TYPE"})

            With dgValidate
                ' Choose is 1-based, so SelectedIndex is shifted by one. Schema version 2 and
                ' later allow longer codes. For example, index 0 caps values at 15 characters, and
                ' at 3 in older schemas. Index 7 caps them at 60 in either schema.
                Dim L As Integer = CInt(IIf(Project.SchemaVersion >= 2, Choose(cboValidate.SelectedIndex + 1, 15, 5, 5, 5,
                                                                               5, 5, 6, 60, 30, 30, 30, 30, 120, 25, 12,
                                                                               20, 255, 25, 25, 25),
                                            Choose(cboValidate.SelectedIndex + 1, 3, 1, 3, 3, 1, 5, 6, 60, 30, 30, 30, 30, 120, 25, 12, 20, 255, 25, 25, 25)))

                ' The last row is left alone, so the empty row kept for new entries gets no
                ' values.
                If e.RowIndex = .RowCount - 1 Then Exit Sub

                Select Case cboValidate.SelectedIndex
                    ' In these lists only the first column is edited, and it is uppercased and cut
                    ' to L characters.
                    Case 0 To 1, 4 To 6
                        If e.ColumnIndex = 0 Then .Item(e.ColumnIndex, e.RowIndex).Value = Strings.Left(TestNull(.Item(e.ColumnIndex, e.RowIndex).Value, "").ToUpper, L)
                    ' In these lists Field_Name is filled from the Valid_Value column's header, so
                    ' each row records which field it validates.
                    Case 2 To 3, 7 To 19
                        .Item("Field_Name", e.RowIndex).Value = .Columns("Valid_Value").HeaderText.ToUpper
                        Dim s As String = TestNull(.Item("Valid_Value", e.RowIndex).Value, "")

                        If .Columns(e.ColumnIndex).Name = "Valid_Value" Then
                            ' Valid_Value is uppercased only when the header names one of the code
                            ' fields in lstCaps. Otherwise its case is kept, and it is cut to L
                            ' either way. For example, "abc" typed under a header not in lstCaps
                            ' stays "abc".
                            .Item("Valid_Value", e.RowIndex).Value = Strings.Left(IIf(lstCaps.Contains(.Columns("Valid_Value").HeaderText.ToUpper), s.ToUpper, s), L)
                        ElseIf .Columns(e.ColumnIndex).Name = "Description" Then
                            ' Typing a description on a row with no value gives the row the
                            ' placeholder value "New".
                            If IsDBNull(.Item("Valid_Value", e.RowIndex).Value) Then .Item("Valid_Value", e.RowIndex).Value = "New"
                        End If
                End Select
            End With

        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uppercases code and group columns in the listed grids. It runs on both events, so a value
    ''' stored after CellValidated is still converted when the edit ends.
    ''' </summary>
    Private Sub dg_CellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgBranches.CellValidated, dgPCodeGrp.CellValidated, dgConvGrp.CellValidated,
        dgTracking.CellValidated, dgCriteria.CellValidated, dgJournal.CellValidated,
        dgBranches.CellEndEdit, dgPCodeGrp.CellEndEdit, dgConvGrp.CellEndEdit, dgTracking.CellEndEdit, dgCriteria.CellEndEdit, dgJournal.CellEndEdit
        'Make everything uppercase
        ' (also once an edit ends: Mono raises CellValidated before it stores the typed value, which then stood as typed)
        Try
            Dim dgv As DataGridView = CType(sender, DataGridView)

            ' Column names are matched against the list while ignoring case. Null cells are
            ' skipped.
            If Not IsDBNull(dgv.Item(e.ColumnIndex, e.RowIndex).Value) AndAlso
               dgv.Columns(e.ColumnIndex).Name.ContainsAny(StringComparison.OrdinalIgnoreCase, "STATION_ID", "STATION_TYPE", "BRANCH_ID", "REACH_ID",
                    "BASIN_NAME", "WATERBODYTYPE", "ECOREGION", "PLANREGION", "STATE",
                    "PCODE", "CCODE", "SCODE", "LCODE", "QCODE", "RCODE", "AGENCY", "STATIONGROUP", "PCODEGROUP", "CONVGROUP", "REGGROUP", "CRITGROUP", "TABLEGROUP", "USER_INIT", "COUNTY_NAME",
                    "PQUAL", "UNITS", "SAMPLE_TYPE", "TEST_TYPE", "SITE_TYPE") Then

                With dgv.Item(e.ColumnIndex, e.RowIndex)
                    ' The value is written only when it differs from its uppercase form, so cells
                    ' already in capitals are not rewritten by the second event.
                    If .Value IsNot Nothing AndAlso Not IsDBNull(.Value) AndAlso .Value <> .Value.ToString.ToUpper Then .Value = .FormattedValue.ToString.ToUpper
                End With
            End If
        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Parameter-grid version of dg_CellValidated. This list leaves out UNITS and COUNTY_NAME, so
    ''' units typed here keep their case.
    ''' </summary>
    Private Sub dg_CellValidatedPCode(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgPCodes.CellValidated, dgPCodes.CellEndEdit
        ' (also once an edit ends, as dg_CellValidated)
        Try
            Dim dgp As DataGridView = dgPCodes

            'Split analytical method column into 3 pieces
            'ContextCode ~ MethodCode ~ MethodName
            If dgp.Columns(e.ColumnIndex).Name.ToUpper = "WQX_ANALYTICALMETHOD_STRING" Then
                ' A null cell becomes an empty string, and the three target columns are then
                ' cleared to DBNull.
                Dim S As String = TestNull(dgp.Item(e.ColumnIndex, e.RowIndex).Value, "")
                ' For example, "EPA ~ 200.7 ~ Metals" splits into "EPA", "200.7" and "Metals",
                ' which are trimmed and stored as context, ID and name.
                Dim items() As String = S.SplitString(" ~ ", False, True)
                For i As Integer = 1 To 3
                    If String.IsNullOrEmpty(S) Then
                        ' The context column's name is passed through GetValidObjectName before
                        ' use, while the other two names are used as written.
                        dgp.Item(Choose(i, Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext"), "WQX_AnalyticalMethodID", "WQX_AnalyticalMethodName"), e.RowIndex).Value = DBNull.Value
                    Else
                        dgp.Item(Choose(i, Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext"), "WQX_AnalyticalMethodID", "WQX_AnalyticalMethodName"), e.RowIndex).Value = items(i - 1).Trim
                    End If
                Next i

            ElseIf Not IsDBNull(dgp.Item(e.ColumnIndex, e.RowIndex).Value) AndAlso
               dgp.Columns(e.ColumnIndex).Name.ContainsAny(StringComparison.OrdinalIgnoreCase, "STATION_ID", "STATION_TYPE", "BRANCH_ID", "REACH_ID",
                    "BASIN_NAME", "WATERBODYTYPE", "ECOREGION", "PLANREGION", "STATE",
                    "PCODE", "CCODE", "SCODE", "LCODE", "QCODE", "RCODE", "AGENCY", "STATIONGROUP", "PCODEGROUP", "CONVGROUP", "REGGROUP",
                    "CRITGROUP", "TABLEGROUP", "USER_INIT", "PQUAL", "SAMPLE_TYPE", "TEST_TYPE", "SITE_TYPE") Then

                With dgp.Item(e.ColumnIndex, e.RowIndex)
                    If Not IsDBNull(.Value) AndAlso .Value <> .Value.ToString.ToUpper Then .Value = .FormattedValue.ToString.ToUpper
                End With
            End If

        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Also handles AllowUserToAddRowsChanged, because switching the new row on or off changes the
    ''' row count without any RowsAdded event.
    ''' </summary>
    Private Sub dg_RowsAdded(sender As Object, e As EventArgs) Handles dgStations.RowsAdded, dgValidate.RowsAdded, dgPCodes.RowsAdded, dgBranches.RowsAdded, dgCriteria.RowsAdded,
        dgTracking.RowsAdded, dgJournal.RowsAdded, dgStations.AllowUserToAddRowsChanged, dgValidate.AllowUserToAddRowsChanged, dgPCodes.AllowUserToAddRowsChanged,
        dgBranches.AllowUserToAddRowsChanged, dgCriteria.AllowUserToAddRowsChanged, dgTracking.AllowUserToAddRowsChanged, dgJournal.AllowUserToAddRowsChanged
        ' Keeps the record count shown for the grid in step with added rows.
        ' (and with the grid's new row, which Mono adds without RowsAdded once text is typed into DGVEditor's new item)
        UpdateNumRec(CType(sender, DataGridView))
    End Sub

    Private Sub dg_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgStations.RowsRemoved, dgValidate.RowsRemoved, dgPCodes.RowsRemoved, dgBranches.RowsRemoved, dgCriteria.RowsRemoved,
        dgTracking.RowsRemoved, dgJournal.RowsRemoved
        ' Removing rows refreshes the same count.
        UpdateNumRec(CType(sender, DataGridView))
    End Sub

    ''' <summary>
    ''' Tabs, Find, Filter and GIS follow Enabled alone. The editing buttons and dropdown options
    ''' also need a logged-in user or at least the Standard role.
    ''' </summary>
    Private Sub EnableControls(ByVal Enabled As Boolean)
        tabMain.Enabled = Enabled
        btnFind.Enabled = Enabled
        btnFilter.Enabled = Enabled

        btnCheck.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnImport.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnBuild.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnRename.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnPaste.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnApply.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnJournal.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnGIS.Enabled = Enabled

        chkStationDropdown.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        chkPCodeDropDown.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnGroups.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        btnSync.Enabled = Enabled And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
    End Sub

    Private Sub FillTrackingCombos()
        With cboTableGroup
            .Items.Clear()
            .Items.Add("All Data Tables")
            ' The first entry, "All Data Tables", is always present. Group names are read from
            ' Tracking only when the grid has a TableGroup column.
            If dgTracking.Columns.Contains("TableGroup") Then .Items.AddRange(Project.DB.GetRecordList("Tracking", "TableGroup", "").ToArray)
            ' Choosing the first entry means the filter built next starts from all tables.
            .SelectedIndex = 0

            ' The old filter is removed before the new one from GetFilter is set.
            bsTracking.RemoveFilter()
            bsTracking.Filter = GetFilter(clsProject.enumTableTypes.Tracking)
        End With

        ' AllCells sizing measures every row, so columns fit the widest value even off screen.
        dgTracking.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        dgTracking.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
    End Sub

    Private Sub FilterJournal()
        Try
            'Turn off visibility of some columns from other tables
            dgJournal.Columns("Table_Name").Visible = (cboTableName.SelectedIndex = 0)

            'Remove and re-add filter
            bsJournal.RemoveFilter()
            ' Clearing FilterString drops any toolbar criteria, so GetFilter builds only the
            ' table-selection filter.
            FilterString = ""
            bsJournal.Filter = GetFilter(clsProject.enumTableTypes.Journal)

            ' DisplayedCells measures only visible rows, which keeps resizing quick on long
            ' journals.
            dgJournal.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            dgJournal.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCells)

            'Sort by table name and time stamp
            bsJournal.Sort = "Table_Name,Time_Stamp"
        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Filters the parameter grid to one parameter group by building an IN list from the database.
    ''' </summary>
    Private Sub FilterPCodes()
        FilterString = "" 'clear criteria from toolbar filter
        If cboPCodeGrpFilter.SelectedIndex = 0 Then
            'Select All Chemical Groups - Remove Filter
            bsPCodes.RemoveFilter()
        Else
            Dim s As String = ""
            ' Single quotes in the group name are doubled so the SQL literal stays intact.
            For Each row As Object() In Project.DB.GetRecordList(String.Format("Select PCode FROM {0} WHERE PCodeGroup='{1}' AND PCode IS NOT NULL", Project.FullTableName(clsProject.enumTableTypes.PCodes), cboPCodeGrpFilter.Text.Replace("'", "''")))
                ' Each code is quoted and its own quotes doubled. For example, codes A and O'B
                ' give 'A','O''B'.
                s &= IIf(s = "", "", ",") & String.Format("'{0}'", row(0).ToString.Replace("'", "''"))
            Next
            ' An empty group gives "1=0", which shows no rows. Without it the filter would be the
            ' invalid "PCode IN ()".
            bsPCodes.Filter = If(s = "", "1=0", String.Format("PCode IN ({0})", s))
        End If

    End Sub

    ''' <summary>
    ''' Station counterpart of FilterPCodes, with the same quoting and the same empty-group rule.
    ''' </summary>
    Private Sub FilterStations()
        FilterString = "" 'clear criteria from toolbar filter
        If cboStationGrpFilter.SelectedIndex = 0 Then
            'Select All Station Groups - Remove Filter
            bsStations.RemoveFilter()
        Else
            Dim s As String = ""
            For Each row As Object() In Project.DB.GetRecordList(String.Format("SELECT Station_ID FROM {0} WHERE StationGroup='{1}' AND Station_ID IS NOT NULL", Project.FullTableName(clsProject.enumTableTypes.Stations), cboStationGrpFilter.Text.Replace("'", "''")))
                s &= IIf(s = "", "", ",") & String.Format("'{0}'", row(0).ToString.Replace("'", "''")) 'Station_ID in (........) for Access and Oracle
            Next
            ' For example, stations S1 and S2 give "Station_ID IN ('S1','S2')".
            bsStations.Filter = If(s = "", "1=0", String.Format("Station_ID IN ({0})", s))
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the tracking filter after the table group changes, and re-enables the group
    ''' combo.
    ''' </summary>
    Private Sub FilterTracking()
        cboTableGroup.Enabled = True

        bsTracking.RemoveFilter()
        bsTracking.Filter = GetFilter(clsProject.enumTableTypes.Tracking)

        dgTracking.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        dgTracking.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
    End Sub

    ''' <summary>
    ''' An MDI child already appears inside its parent, so its taskbar entry is hidden.
    ''' </summary>
    Private Sub frmSupport_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        'Remove form from task bar when it is an MDI child
        If MdiParent IsNot Nothing Then ShowInTaskbar = False
    End Sub

    Private Sub frmSupport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The main form's progress display is refreshed and focus returns to it, when one exists.
        If MainForm IsNot Nothing Then
            MainForm.WriteProgress()
            MainForm.Activate()
        End If

        With chkStationDropdown
            ' The three dropdown checkboxes are saved under the form's Name, with each checkbox's
            ' own name as the key.
            SaveSetting("WRDB6", Name, .Name, CStr(.Checked))
        End With
        With chkPCodeDropDown
            SaveSetting("WRDB6", Name, .Name, CStr(.Checked))
        End With
        With chkCriteriaDropDown
            SaveSetting("WRDB6", Name, .Name, CStr(.Checked))
        End With

        ' The form is removed from WRDBForms by its caption, so the same form can be opened and
        ' registered again.
        If WRDB.Controls.WRDBForms.ContainsKey(Text) Then WRDB.Controls.WRDBForms.Remove(Text)
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmSupport_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled unless Cancellation.IsOKtoCancel allows it.
        e.Cancel = Not Cancellation.IsOKtoCancel()
    End Sub

    Private Sub frmSupport_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F4 Then
            ' F4 runs the latitude/longitude conversion as if its link had been clicked, passing
            ' no event arguments.
            lnkConvertLatLong_LinkClicked(lnkConvertLatLong, Nothing)
        End If
    End Sub

End Class
