' Rebuilds the support-table grids for each tab, keeps record-count labels current and writes
' pending grid edits back to the database. Selecting a tab calls ResetGrids, which refreshes the
' validation table through UpdateValidateTable and clears FilterString. It then sets each
' recognised column to a filtered dropdown or a plain text box, depending on that tab's checkbox,
' and fills dropdowns from Project.DB queries. RowValidated calls UpdateTables only while
' UpdatePending is set. UpdateTables checks the data first, then pushes each changed DataTable in
' Project.DataSet through a command-builder data adapter and journals how many rows changed.
Imports WRDB.Data
Imports WRDB.Data.clsProject
Imports WRDB.Controls

Partial Public Class frmSupport
    Inherits Form

#Region "Routines"
#Region "Form-based"
    ''' <summary>
    ''' TabNum follows tabMain's page order, as the Choose list at the end shows: 0 Stations, 1
    ''' PCodes, 2 Branches, 3 groups, 4 Validate, 5 criteria, 6 tracking, 7 journal. Tabs 2 and 4
    ''' get no column formatting here, only the autosize and RecID hiding at the end.
    ''' </summary>
    Private Sub ResetGrids(Optional TabNum As Integer = -1)
        'Resets the grids and all related drop downs based on control array index
        'If TabNum=-1 then it resets the current tab
        Dim en As enumTableTypes
        ' The Boolean result is ignored here, whereas UpdateTables stops on a False from the same
        ' call.
        UpdateValidateTable(cboValidate.SelectedIndex, True) 'Table includes all tables, so as long as it's initializing the right dgvEditor and in correct mode we're OK
        FilterString = ""

        ' The default of -1 resolves to the tab showing now, so a call with no argument rebuilds
        ' the visible page.
        If TabNum = -1 Then TabNum = tabMain.SelectedIndex
        Dim sTableName As String = ""

        Select Case TabNum
            Case 3 'Station, PCode, Conversion Groups
                ' Choose is 1-based, so ThisTab 1, 2 and 3 pick the station-group, PCode-group and
                ' conversion-group controls in step.
                For ThisTab = 1 To 3
                    With CType(Choose(ThisTab, dgStaGrp, dgPCodeGrp, dgConvGrp), DataGridView)
                        .AllowUserToResizeColumns = False
                        ' The last column index is 1 for the station and PCode group grids and 2
                        ' for the conversion group grid. These columns are unfrozen and given
                        ' equal weight, so Fill mode splits the width evenly.
                        For Col As Integer = 0 To CInt(Choose(ThisTab, 1, 1, 2))
                            With .Columns(Col)
                                .Frozen = False
                                .FillWeight = 100
                            End With
                        Next
                        .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                    End With
                    With CType(Choose(ThisTab, cboStationGrp, cboPCodeGrp, cboConvGrp), ComboBox)
                        .Items.Clear()
                        .Items.Add("(All Groups)")
                        ' For ThisTab 2 this builds "SELECT DISTINCT PCodeGroup FROM <full
                        ' PCodeGrp name> ORDER BY PCodeGroup". The sorted names follow the "(All
                        ' Groups)" entry, and index 0 then selects that entry.
                        Dim sql As String = String.Format("SELECT DISTINCT {0} FROM {1} ORDER BY {0}", Choose(ThisTab, "StationGroup", "PCodeGroup", "ConvGroup"), Project.FullTableName(Choose(ThisTab, "StaGrp", "PCodeGrp", "ConvGrp")))
                        For Each row As Object() In Project.DB.GetRecordList(sql)
                            .Items.Add(row(0))
                        Next
                        .SelectedIndex = 0
                    End With
                Next
            Case Else
                Select Case TabNum
                    Case 0 ' Stations
                        With dgeStations
                            For Col As Integer = 0 To .DataGridView.ColumnCount - 1
                                ' Names are upper-cased so matching ignores case. en records the
                                ' source table type and sTableName the field whose values fill the
                                ' dropdown.
                                Dim ColName As String = .DataGridView.Columns(Col).Name.ToUpper
                                ' Cleared for each column so that a column matching no case keeps
                                ' sTableName empty and is skipped below.
                                sTableName = ""
                                Select Case ColName
                                    Case "AGENCY" : en = enumTableTypes.Agencies : sTableName = "Agency"
                                    Case "BRANCH_ID" : en = enumTableTypes.Branches : sTableName = "Branch_ID"
                                    Case "STATION_TYPE", "BASIN_NAME", "WATERBODYTYPE", "ECOREGION", "PLANREGION", "SITE_TYPE"
                                        en = enumTableTypes.Validation
                                        sTableName = "Valid_Value"
                                    Case "FIPS_CODE_STRING" : en = enumTableTypes.FIPSCodes : sTableName = "FIPS_Code"
                                End Select
                                ' Unmatched columns keep whatever format they already had.
                                If sTableName <> "" Then
                                    If chkStationDropdown.Checked Then
                                        'Dropdown enabled
                                        Dim sl As New List(Of String)
                                        ' The FIPS column is editable only while its dropdown is
                                        ' on and is made read-only when it is off, so it can only
                                        ' be changed by picking an entry.
                                        If sTableName = "FIPS_Code" Then
                                            .ReadOnlyColumn(Col) = False
                                            Using cn = Project.DB.CreateConnection
                                                cn.Open()
                                                Using dr = Project.DB.ExecuteReader(String.Format("SELECT FIPS_Code, County_Name, State FROM {0} ORDER BY FIPS_Code", Project.FullTableName(enumTableTypes.FIPSCodes)), cn)
                                                    While dr IsNot Nothing AndAlso dr.Read
                                                        ' Each entry reads "code<DashSeparator>county,
                                                        ' state", with null fields shown as empty text. A
                                                        ' Nothing reader leaves the list empty.
                                                        sl.Add(String.Format("{0}{1}{2}, {3}", TestNull(dr.GetValue(0), ""), DashSeparator, TestNull(dr.GetValue(1), ""), TestNull(dr.GetValue(2), "")))
                                                    End While
                                                End Using
                                            End Using
                                        Else
                                            Dim Where As String = ""
                                            If en = enumTableTypes.Validation Then
                                                ' For column BASIN_NAME this gives "WHERE
                                                ' <SQLUCase>(Field_Name)='BASIN_NAME'", so only
                                                ' Valid_Value rows for that field are listed,
                                                ' whatever case Field_Name is stored in.
                                                Where = String.Format("WHERE {0}(Field_Name)='{1}'", Project.DB.SQLUCase, .DataGridView.Columns(Col).Name.ToUpper)
                                            End If
                                            ' The enum name serves as the table identifier,
                                            ' sTableName as the field to list and Where as the
                                            ' optional filter.
                                            sl = Project.DB.GetRecordList(en.ToString, sTableName, Where)
                                        End If
                                        .SetColumnFormat(DGVEditor.enumColumnTypes.FilteredDropdown, Col, sl)
                                    Else
                                        .SetColumnFormat(DGVEditor.enumColumnTypes.TextBox, Col, False)
                                        If sTableName = "FIPS_Code" Then .ReadOnlyColumn(Col) = True
                                    End If
                                End If
                            Next
                        End With
                    Case 1 'PCodes
                        With dgePCodes
                            For Col As Integer = 0 To .DataGridView.ColumnCount - 1
                                sTableName = ""
                                Select Case .DataGridView.Columns(Col).Name.ToUpper
                                    Case "UNITS", "WQX_CHARACTERISTICNAME", "WQX_RESULTSAMPFRACTION", "WQX_RESULTMEASUREUNIT"
                                        en = enumTableTypes.Validation
                                        sTableName = "Valid_Value"
                                    Case "WQX_ANALYTICALMETHOD_STRING"
                                        en = enumTableTypes.WQXMethods
                                        sTableName = Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext")
                                End Select
                                If sTableName <> "" Then
                                    ' Non-WQX columns always pass this test, while WQX columns are
                                    ' set up only when Project.WQXVisible is true.
                                    If Not .DataGridView.Columns(Col).Name.ToUpper.StartsWith("WQX") OrElse Project.WQXVisible Then
                                        If chkPCodeDropDown.Checked Then
                                            'Dropdown enabled
                                            Dim sl As New List(Of String)
                                            ' Both sides come from GetValidObjectName on the same
                                            ' name, so this matches the column chosen in the
                                            ' WQX_ANALYTICALMETHOD_STRING case.
                                            If sTableName = Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext") Then
                                                .ReadOnlyColumn(Col) = False
                                                ' Builds the concatenation for "Context ~ ID ~ Name"
                                                ' from the database's own concatenation syntax.
                                                Dim Concat = String.Format("{0} ' ~ ' {1}", Project.DB.SQLConcat, Project.DB.SQLConcat)
                                                ' If SQLConcat were "+", Concat would be "+ ' ~ ' +"
                                                ' and the field expression would be "(<context> + '
                                                ' ~ ' + WQX_AnalyticalMethodID + ' ~ ' +
                                                ' WQX_AnalyticalMethodName)". This list gets no
                                                ' blank first entry, unlike the branch below.
                                                sl = Project.DB.GetRecordList(enumTableTypes.WQXMethods.ToString, String.Format("({0} {1} WQX_AnalyticalMethodID {2} WQX_AnalyticalMethodName)", Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext"), Concat, Concat), "")
                                            Else
                                                Dim Where As String = ""
                                                If en = enumTableTypes.Validation Then
                                                    Where = String.Format("WHERE {0}(Field_Name)='{1}'", Project.DB.SQLUCase, .DataGridView.Columns(Col).Name.ToUpper)
                                                End If
                                                sl = Project.DB.GetRecordList(en.ToString, sTableName, Where)
                                                ' A blank entry is put first, so these dropdowns
                                                ' also offer an empty choice.
                                                sl.Insert(0, "")
                                            End If
                                            .SetColumnFormat(DGVEditor.enumColumnTypes.FilteredDropdown, Col, sl)
                                        Else
                                            .SetColumnFormat(DGVEditor.enumColumnTypes.TextBox, Col, False)
                                            ' As with FIPS, the method column can only be edited
                                            ' through its dropdown.
                                            If sTableName = Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext") Then .ReadOnlyColumn(Col) = True
                                        End If
                                    End If
                                End If
                            Next
                        End With
                    Case 5 'Validate
                        With dgeCriteria
                            For Col As Integer = 0 To .DataGridView.ColumnCount - 1
                                sTableName = ""
                                Select Case .DataGridView.Columns(Col).Name.ToUpper
                                    Case "PCODE" : en = enumTableTypes.PCodes : sTableName = "PCode"
                                    ' Station fields take their choices from the Stations table
                                    ' itself, listing values already present in that column.
                                    Case "STATION_ID", "HUC", "REACH_ID", "REMARKS", "OTHER", "COUNTY_NAME"
                                        en = enumTableTypes.Stations
                                        ' The grid's own column name, not the upper-cased one, is
                                        ' passed as the field to list.
                                        sTableName = .DataGridView.Columns(Col).Name
                                    Case "AGENCY" : en = enumTableTypes.Agencies : sTableName = "Agency"
                                    Case "BRANCH_ID" : en = enumTableTypes.Branches : sTableName = "Branch_ID"
                                    Case "STATION_TYPE", "BASIN_NAME", "WATERBODYTYPE", "ECOREGION", "PLANREGION"
                                        en = enumTableTypes.Validation
                                        sTableName = "Valid_Value"
                                End Select
                                If sTableName <> "" Then
                                    If chkCriteriaDropDown.Checked Then
                                        'Dropdown enabled
                                        Dim sl As New List(Of String)
                                        Dim Where As String = ""
                                        If en = enumTableTypes.Validation Then
                                            Where = String.Format("WHERE {0}(Field_Name)='{1}'", Project.DB.SQLUCase, .DataGridView.Columns(Col).Name.ToUpper)
                                        End If
                                        sl = Project.DB.GetRecordList(en.ToString, sTableName, Where)
                                        .SetColumnFormat(DGVEditor.enumColumnTypes.FilteredDropdown, Col, sl)
                                    Else
                                        .SetColumnFormat(DGVEditor.enumColumnTypes.TextBox, Col, False)
                                    End If
                                End If
                            Next
                        End With
                    Case 6 'Tracking
                        ' The tracking grid has no column formatting, only its filter.
                        FilterTracking()
                    Case 7 'Journal
                        With dgeJournal
                            For Col As Integer = 0 To .DataGridView.ColumnCount - 1
                                Dim ColName As String = .DataGridView.Columns(Col).Name.ToUpper
                                Select Case ColName
                                    Case "TIME_STAMP"
                                        .DataGridView.Columns(Col).DefaultCellStyle.Format = MyDateTimeFormat
                                    Case "ENTRY_TYPE"
                                        Dim sl As New List(Of String)
                                        ' The entry-type choices are the names of
                                        ' frmJournal.enumJournalEntry, so they always match the
                                        ' values AddJournalEntry writes.
                                        sl.AddRange([Enum].GetNames(GetType(frmJournal.enumJournalEntry)))
                                        .SetColumnFormat(DGVEditor.enumColumnTypes.FilteredDropdown, Col, sl)
                                    Case "QCODE"
                                        Dim sl As New List(Of String)
                                        sl.AddRange(Project.DB.GetRecordList("QCodes", "QCode", "").ToArray)
                                        .SetColumnFormat(DGVEditor.enumColumnTypes.FilteredDropdown, Col, sl)
                                End Select
                            Next
                        End With
                        ' The filter runs after the columns are formatted.
                        FilterJournal()
                End Select
        End Select

        If TabNum <> 3 Then
            ' TabNum+1 turns the 0-based tab index into Choose's 1-based position, giving the main
            ' grid for that tab.
            With CType(Choose(TabNum + 1, dgStations, dgPCodes, dgBranches, dgStaGrp, dgValidate, dgCriteria, dgTracking, dgJournal), DataGridView)
                ' The sizing mode comes from tabMain.SelectedIndex: DisplayedCells on tabs 0, 1
                ' and 7 and AllCells elsewhere. IIf returns Object, hence the CInt.
                .AutoResizeColumns(CInt(IIf(ItemIn(tabMain.SelectedIndex, {0, 1, 7}), DataGridViewAutoSizeColumnsMode.DisplayedCells, DataGridViewAutoSizeColumnsMode.AllCells)))
                If .Columns.Contains("RecID") Then .Columns("RecID").Visible = False
            End With
        Else
            ' The three group grids stay in the Fill mode set earlier and only have their RecID
            ' column hidden.
            For DGV = 1 To 3
                With CType(Choose(DGV, dgStaGrp, dgPCodeGrp, dgConvGrp), DataGridView)
                    If .Columns.Contains("RecID") Then .Columns("RecID").Visible = False
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' The flag is cleared whatever UpdateTables returns, so after a failed save nothing is retried
    ''' until UpdatePending is set again.
    ''' </summary>
    Private Sub RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If UpdatePending Then
            UpdateTables()
            UpdatePending = False
        End If
    End Sub

    Private Sub TabControl1_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        ResetGrids()

        If tabMain.SelectedIndex = 5 Then
            ' A Static local keeps its value between calls on this form instance, so the message
            ' appears only the first time tab 5 is selected.
            Static once As Boolean = False
            If Not once Then WRDB.Controls.frmInfoMsg.ShowInfoMsg("Criteria Override Support Table", "A new Support table has been added to WRDB which allows you to configure criteria overrides. Normally, water quality criteria limits are taken from the PCodes table, however you can use the Criteria Override table to override them based on Station ID (or one or several other Stations table fields).\n\nEnter a unique name, the PCode, an optional comma separated list of applicable month numbers, and a value for one (and only one) of the Stations fields (e.g., Station ID, Station Type, River Basin, etc.). Finally, enter minimum and maximum criteria limits (empty cells mean there is no limit).\n\nWhen the Criteria Limits report is generated, violations will be first based on limits found in the PCodes table and then upon the overrides in this table. Care must be taken when selecting different Stations fields, because a Station ID theoretically could match more than one entry in the override table. In this case overrides will be adopted based on the numeric value found in the Priority column (a larger number causes that row's rule to take precedence over other rules).")
            once = True
        End If

        ' The lat/long link is only hidden here; leaving tab 0 always hides it.
        If tabMain.SelectedIndex <> 0 Then
            lnkConvertLatLong.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The three group grids share one label. The sender must be one of the listed grids, otherwise
    ''' lblNumRec stays Nothing when its Text is set.
    ''' </summary>
    Private Sub UpdateNumRec(ByVal sender As DataGridView)
        Dim lblNumRec As Label = Nothing
        If sender Is dgStations Then
            lblNumRec = lblNumRecSta
        ElseIf sender Is dgPCodes Then
            lblNumRec = lblNumRecPCode
        ElseIf sender Is dgConvGrp Then
            lblNumRec = lblNumRecGroup
        ElseIf sender Is dgStaGrp Then
            lblNumRec = lblNumRecGroup
        ElseIf sender Is dgPCodeGrp Then
            lblNumRec = lblNumRecGroup
        ElseIf sender Is dgValidate Then
            lblNumRec = lblNumRecValid
        ElseIf sender Is dgCriteria Then
            lblNumRec = lblNumRecCriteria
        ElseIf sender Is dgBranches Then
            lblNumRec = lblNumRecBranch
        ElseIf sender Is dgTracking Then
            lblNumRec = lblNumRecTracking
        ElseIf sender Is dgJournal Then
            lblNumRec = lblNumRecJournal
        End If
        ' The records are the grid's list's (Mono binds a grid anew when its tab is first shown and adds its rows unannounced),
        ' less a new item still untyped: the grid's new row stands on it, or under Mono DGVEditor holds it open with that row away.
        Dim bs = TryCast(sender.DataSource, BindingSource), Item = TryCast(bs?.Current, DataRowView)
        ' With 10 items in the BindingSource and a new, untyped current item on the grid's new
        ' row, the label reads "9 records"; if the item is not new it reads 10. A DataSource that
        ' is not a BindingSource counts as 0.
        lblNumRec.Text = String.Format("{0:N0} records", If(bs?.Count, 0) - If(Item IsNot Nothing AndAlso Item.IsNew AndAlso (sender.NewRowIndex < 0 OrElse sender.NewRowIndex = sender.CurrentCellAddress.Y), 1, 0))
    End Sub

    ''' <summary>
    ''' Returns False if validation fails or a table's save throws; tables saved before that point
    ''' stay saved. Returns True otherwise, including when cancellation ends the loop early.
    ''' </summary>
    Friend Function UpdateTables() As Boolean
        'Verify the data in the grids is OK, otherwise abort the save and show what needs to be corrected
        MainForm.WriteProgress("Updating tables")
        If Not UpdateValidateTable(cboValidate.SelectedIndex, True) Then Return False
        If Not CheckCriteriaTable() Then Return False

        ' This relies on the enum order: every table type from Stations through Tracking is saved,
        ' and its position in that range gives the progress step.
        For tt = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking
            Dim sName = tt.ToString
            Dim dt As DataTable = Project.DataSet.Tables(sName)
            ' GetChanges returns Nothing for an unchanged table, so that table gets no database
            ' round trip and no journal entry.
            Dim cng = dt.GetChanges()

            If cng IsNot Nothing Then
                ' Counted before AcceptChanges clears the changes. Rows changed only by the fills
                ' and timestamps below are saved but not counted.
                Dim RecCount As Integer = cng.Rows.Count

                ' The step runs from 1 for Stations, counting through the enum range, out of a
                ' fixed total of 16.
                MainForm.WriteProgress(String.Format("Updating {0} table in database...", sName), tt - clsProject.enumTableTypes.Stations + 1, 16, True)
                ' Checked before this table is written; tables already saved stay saved.
                If Cancellation.IsCancellationRequested Then Exit For

                Try
                    ' rc is the primary-key column count in the WRDB_8 schema, applied to the
                    ' first rc columns of dt. Deleted rows are skipped because reading their
                    ' values throws. Note that this pass covers every row, so filling a null on an
                    ' unchanged row marks it modified.
                    Dim rc = Project.dsWRDB(enumSchemaVersion.WRDB_8).Tables(CInt(tt)).PrimaryKey.Length
                    For Each row As DataRow In dt.Rows
                        For Col As Integer = 0 To rc - 1
                            If row.RowState <> DataRowState.Deleted Then
                                If IsDBNull(row(Col)) AndAlso dt.Columns(Col).ColumnName.ToUpper <> "RECID" Then
                                    row(Col) = ""
                                End If
                            End If
                        Next
                    Next

                    Dim iCreateUpdate As Integer = -1
                    For Col As Integer = 0 To dt.Columns.Count - 1
                        If dt.Columns(Col).ColumnName.ToUpper = "CREATE_UPDATE" Then
                            iCreateUpdate = Col
                            Exit For
                        End If
                    Next
                    ' Tracking rows are never stamped, even when the table has a Create_Update
                    ' column.
                    If iCreateUpdate <> -1 And sName <> "Tracking" Then
                        For Each row As DataRow In dt.Rows
                            ' Besides added and modified rows, any undeleted row with no stamp yet
                            ' gets the current time.
                            If row.RowState = DataRowState.Added Or row.RowState = DataRowState.Modified Or (row.RowState <> DataRowState.Deleted AndAlso IsDBNull(row(iCreateUpdate))) Then
                                row(iCreateUpdate) = Now
                            End If
                        Next
                    End If

                    With Project
                        Using conn = .DB.CreateConnection
                            conn.Open()
                            Dim Where As String = ""
                            For Each col As DataColumn In .GetTableTemplate(tt).Columns
                                ' The ORDER BY lists the template's primary-key columns, for
                                ' example " ORDER BY Station_ID" for a single key. The SELECT
                                ' gives the command builder the table shape it needs to generate
                                ' the insert, update and delete commands.
                                If .DB.IsPrimaryKey(.GetTableTemplate(tt), col) Then Where &= IIf(Where = "", " ORDER BY ", ",") & Project.DB.GetValidObjectName(col.ColumnName)
                            Next
                            Using cmd = .DB.CreateCommand(String.Format("Select * from {0}{1}", .FullTableName(tt), Where), conn)
                                Using da = .DB.CreateDataAdapter(cmd.CommandText, conn)
                                    Dim cb = .DB.CreateCommandBuilder(da)
                                    da.InsertCommand = cb.GetInsertCommand
                                    da.UpdateCommand = cb.GetUpdateCommand
                                    da.DeleteCommand = cb.GetDeleteCommand
                                    ' One call writes every added, modified and deleted row of dt
                                    ' through the generated commands.
                                    da.Update(dt)
                                End Using
                            End Using
                        End Using
                    End With
                    ' Runs only after a successful write, so a failed table keeps its pending
                    ' changes for the next attempt.
                    dt.AcceptChanges()
                    frmJournal.AddJournalEntry(Project, sName, frmJournal.enumJournalEntry.Edit, RecCount, "", "", "", Date.MinValue, True)
                Catch ex As Exception
                    ' Any error stops the loop, so later tables are left unsaved.
                    WarningMsg(String.Format("An error occurred when trying to update the Support table: {0}. Make sure that you don't have any duplicate IDs. The error message was:\n\n{1}\n\nPlease correct the problem and try again.", sName, ex.Message), "", Nothing, False, "WRDB Warning")
                    Return False
                End Try
            End If
        Next

        MainForm.WriteProgress()

        Return True
    End Function
#End Region
#End Region

End Class
