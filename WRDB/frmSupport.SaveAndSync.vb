' Writes edits made in the support form's grids back to the database, and handles closing the
' form, pruning the journal, opening the GIS view and synchronizing Tracking. UpdateValidateTable
' sends the pending rows of the in-memory Validate table to the database in two passes. The first
' pass uses an adapter built for the code table that the combo index selects. The second pass uses
' ValidateDataAdapter for any rows still pending. btnClose_Click can write the support tables
' through UpdateTables, then writes validation changes and checks each table for duplicate unique
' fields before closing, while the context-menu handler and the close check share one role test.
Imports WRDB.Data
Imports WRDB.Controls
Imports System.Data.Common

Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------
    ' Name: UpdateValidateTable
    ' Abstract: Update the Validate tables.
    '-----------------------------------------------------------------------------
    Private Function UpdateValidateTable(ByVal SelectedIndex As Integer, ByVal ForceUpdate As Boolean) As Boolean
        'Update the Validation tables
        dgValidate.EndEdit()
        ' The save is skipped when no Validate table is loaded, when it has no pending changes, or
        ' when ValidateDataAdapter has not been set.
        Dim dt As DataTable = Project.DataSet.Tables("Validate")
        If dt IsNot Nothing AndAlso dt.GetChanges IsNot Nothing AndAlso ValidateDataAdapter IsNot Nothing Then
            With Project
                Using dbconn As DbConnection = .DB.CreateConnection
                    dbconn.Open()
                    'Save the pcodes and stations tables
                    Dim strCodeTable As String = ""
                    ' Several combo positions share one table: 2 and 3, and 7 through 19, all map
                    ' to Validation. An index outside 0 to 20 leaves strCodeTable empty.
                    Select Case SelectedIndex
                        Case 0
                            'CCodes
                            strCodeTable = clsProject.enumTableTypes.CCodes.ToString
                        Case 1
                            'RCodes
                            strCodeTable = clsProject.enumTableTypes.RCodes.ToString
                        Case 2 To 3
                            'SCode and LCode values
                            strCodeTable = clsProject.enumTableTypes.Validation.ToString
                        Case 4
                            'QCodes
                            strCodeTable = clsProject.enumTableTypes.QCodes.ToString
                        Case 5
                            'Agencies
                            strCodeTable = clsProject.enumTableTypes.Agencies.ToString
                        Case 6
                            'FIPS codes
                            strCodeTable = clsProject.enumTableTypes.FIPSCodes.ToString
                        Case 7 To 19
                            'The rest are validation values
                            strCodeTable = clsProject.enumTableTypes.Validation.ToString
                        Case 20
                            'WQX methods
                            strCodeTable = clsProject.enumTableTypes.WQXMethods.ToString
                    End Select
                    'Sort
                    Dim pk As String = ""
                    ' The mapped name is turned back into a table type so its template can supply
                    ' the primary key columns used for sorting.
                    Dim tty As clsProject.enumTableTypes = .GetTableType(strCodeTable)
                    For Each col As DataColumn In .GetTableTemplate(tty).Columns
                        If .DB.IsPrimaryKey(.GetTableTemplate(tty), col) Then
                            ' Builds the sort clause from the key columns in template order; for
                            ' example, keys A and B give " ORDER BY A,B". With no key column, pk
                            ' stays empty and the select is unsorted.
                            pk &= IIf(pk = "", " ORDER BY ", ",") & .DB.GetValidObjectName(col.ColumnName)
                        End If
                    Next
                    'Update the code tables
                    Using cmdCodes As DbCommand = .DB.CreateCommand(String.Format("Select * from {0}{1}", .FullTableName(tty), pk), dbconn)
                        Using adCodes As DbDataAdapter = .DB.CreateDataAdapter(cmdCodes.CommandText, dbconn)
                            ' The command builder derives insert, update and delete statements
                            ' from the select, so the table must have a key the builder can use.
                            Dim cbCodes As DbCommandBuilder = .DB.CreateCommandBuilder(adCodes)
                            adCodes.InsertCommand = cbCodes.GetInsertCommand
                            adCodes.UpdateCommand = cbCodes.GetUpdateCommand
                            adCodes.DeleteCommand = cbCodes.GetDeleteCommand
                            ' DbDataAdapter.Update accepts each row it writes successfully by
                            ' default, so those rows are no longer pending afterwards.
                            adCodes.Update(dt)
                        End Using
                    End Using
                End Using
                ' Only rows still left pending by the first pass reach this second write.
                If dt.GetChanges IsNot Nothing Then
                    ' ForceUpdate skips the prompt; otherwise only an OK answer writes the rows,
                    ' and the prompt names the table by the header of grid column 1.
                    If ForceUpdate OrElse WarningMsg(String.Format("Do you want to write these changes to the {0} validation table?", dgValidate.Columns(1).HeaderText), "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                        Try
                            ValidateDataAdapter.Update(dt)
                        Catch ex As Exception
                            ' The rethrow keeps the original stack and skips AcceptChanges, so the
                            ' rows stay pending.
                            Throw
                        End Try
                        ' Marks every row unchanged, so later GetChanges calls on this table
                        ' report nothing.
                        dt.AcceptChanges()
                    End If
                End If
            End With
        End If
        ' Every path that returns gives True, so a failure shows up only as an exception.
        Return True
    End Function

    ''' <summary>
    ''' One handler serves all ten editable grids.
    ''' </summary>
    Private Sub dge_BeforeContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs) Handles dgeBranches.BeforeContextMenu, dgeConvGrp.BeforeContextMenu, dgePCodeGrp.BeforeContextMenu,
    dgePCodes.BeforeContextMenu, dgeStaGrp.BeforeContextMenu, dgeStations.BeforeContextMenu, dgeTracking.BeforeContextMenu,
    dgeValidation.BeforeContextMenu, dgeCriteria.BeforeContextMenu, dgeJournal.BeforeContextMenu
        Select Case e.ContextMenuType
            ' Copy, Sort, MoveToEnd and every type from FieldChooser to Extra are left alone for
            ' any user; the range depends on the enum's order.
            Case ContextMenuEventArgs.ContextMenuTypeEnum.Copy, ContextMenuEventArgs.ContextMenuTypeEnum.Sort,
            ContextMenuEventArgs.ContextMenuTypeEnum.MoveToEnd, ContextMenuEventArgs.ContextMenuTypeEnum.FieldChooser To ContextMenuEventArgs.ContextMenuTypeEnum.Extra
            Case Else
                ' Any other menu type is cancelled unless the user is logged in or holds at least
                ' the Standard role.
                e.Cancel = Not (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
        End Select
    End Sub

    Private Async Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try
            ' Only users who pass the same role test as the context menus are offered the
            ' support-table write.
            If (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard)) Then
                Dim iSupportTables As Integer = 0
                ' Every table type whose enum value lies between Stations and
                ' Tracking is counted, so the enum's order decides which tables are
                ' included.
                For tty As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking 'This is supplemental tables
                    ' The sum counts rows that are added, modified or deleted across all the
                    ' tables in the range.
                    If Project.DataSet.Tables(tty.ToString).GetChanges Is Nothing = False Then iSupportTables += Project.DataSet.Tables(tty.ToString).GetChanges.Rows().Count
                Next
                ' In expert mode the write happens without a prompt, and a False result from
                ' UpdateTables leaves the form open through Exit Try.
                If iSupportTables > 0 Then
                    'Ask the user if they want to write out the changes
                    If (ApplicationSettings.ExpertMode OrElse WarningMsg(String.Format("You have made changes to {0} rows in one or more of these Support tables. Do you want to write these changes to the database?", iSupportTables), "", Nothing, False, "WRDB Warning") = DialogResult.OK) AndAlso Not UpdateTables() Then Exit Try
                End If
            End If
            'Save the differnt tables according their validation types
            'In this form, all the validation tables should be written after there is any change occured.
            UpdateValidateTable(cboValidate.SelectedIndex, True)
            ' Checks uniqueness per table across the same range, except Stations; a non-empty
            ' result names the duplicated columns.
            For tty = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking
                If tty = clsProject.enumTableTypes.Stations Then Continue For
                Dim r As String = Await Project.CheckUniqueFields(tty.ToString)
                If r <> "" Then
                    ' Cancel stops checking and the form still closes with the remaining tables
                    ' unchecked, while OK exits the Try so the form stays open for editing.
                    If WarningMsg(String.Format("Your changes cannot be saved because there are duplicate records in {0} (Columns: {1}). Do you want to continue editing?", tty.ToString(), r), "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then
                        Exit For
                    Else
                        Exit Try
                    End If
                End If
            Next
            ' Reached only when no duplicate check ended the Try early.
            Me.Close()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    '-----------------------------------------------------------------------------
    ' Name: btnDeleteJournal_Click
    ' Abstract: Delete journal entries before a selected date
    '-----------------------------------------------------------------------------
    Private Async Sub btnDeleteJournal_Click(sender As Object, e As EventArgs) Handles btnDeleteJournal.Click
        ' The oldest Time_Stamp, with Now passed as the fallback for a null result, supplies the
        ' default year shown in the prompt.
        Dim dtOldest As Date = TestNull(Await Project.DB.ExecuteScalarAsync(String.Format("SELECT MIN(Time_Stamp) FROM {0}", Project.FullTableName(clsProject.enumTableTypes.Journal))), Now)

        'Ask the user for the cutoff year (delete everything before this year's January 1st)
        Dim intYear As Integer
        ' TryParse leaves intYear at 0 for blank, cancelled or non-numeric input.
        Integer.TryParse(InputBox("Enter the cutoff year for deletion of old journal entries (e.g., 2024). All records prior to January 1 of that year will be permanently deleted:",
                                  "Delete Journal Entries",
                                  dtOldest.Year.ToString()), intYear)

        ' Comparing with Nothing tests against 0, so unusable input ends the handler without
        ' deleting anything.
        If intYear <> Nothing Then
            ' The cutoff is a year-01-01 literal, so 2024 gives Time_Stamp < '2024-01-01' and
            ' counts every entry from 2023 and earlier; the delete below uses the same predicate.
            Dim recCount As Integer = Await Project.DB.ExecuteScalarAsync(String.Format("SELECT COUNT(*) FROM {0} WHERE Time_Stamp < '{1}-01-01'", Project.FullTableName(clsProject.enumTableTypes.Journal), intYear))

            ' A zero count ends the handler before the confirmation prompt, so nothing is deleted.
            If recCount = 0 Then
                WarningMsg("No records were selected for deletion.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            'Confirm with the user
            If WarningMsg(String.Format("You are about to permanently delete {0:N0} journal entries prior to January 1, {1}. This action cannot be undone. Do you want to continue?", recCount, intYear), "", Nothing, False, "WRDB Warning") <> DialogResult.OK Then Exit Sub

            'Delete the entries
            Me.Cursor = Cursors.WaitCursor
            ' The affected-row count returned here is what the final message reports.
            Dim recsDeleted As Integer = Await Project.DB.ExecuteNonQueryAsync(String.Format("DELETE FROM {0} WHERE Time_Stamp < '{1}-01-01'", Project.FullTableName(clsProject.enumTableTypes.Journal), intYear))

            'Refresh the journal
            FilterJournal()
            ' The cursor is restored only after the delete and the journal refresh have finished.
            Me.Cursor = DefaultCursor
            WarningMsg(String.Format("A total of {0:N0} records prior to {1} were deleted from the journal table.", recsDeleted, intYear), "", Nothing, False, "WRDB Warning")
        End If
    End Sub

    ''' <summary>
    ''' Awaits the GIS setup check before building the form, so a failure there goes to the error
    ''' dialog and no map opens.
    ''' </summary>
    Private Async Sub btnGIS_Click(sender As Object, e As EventArgs) Handles btnGIS.Click
        Try
            'First check to make sure that everything is set up properly
            Await modWRDB.MainForm.CheckGisData(Prog)

            ' The stations basemap is passed with the general basemap as its fallback through
            ' TestNull.
            Extensions_Forms.ShowEx(New Gis.frmGIS(Project, ActiveTableName, clsProject.SelectedData,
                                  Gis.frmGIS.enumMode.DatasetAndStations,
                                  MainWRDB.WRDBStationTypes,
                                  TestNull(Project.GisBasemapStations, Project.GISBasemap),
                                  clsApplicationSettings.enumGisOutputOption.Pnts), Me)

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub btnSync_Click(sender As Object, e As EventArgs) Handles btnSync.Click
        Try
            ' Nothing changes unless the user answers OK to the description of the automatic
            ' updates.
            If MessageBox.Show(ToFmt("This routine will examine the the Tracking table and sychronize the entries with currently available data tables; the following updates will be automatically made:\n\n\t\b Tracking records with no tables will be deleted\n\t\b Tables having no Tracking records will be added\n\t\b All table record counts will be updated\n\nYou will not be able to automatically undo these changes. Are you sure you want to proceed?"), "Synchronize Tracking Table with Data Tables", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                'First update the control tables
                modWRDB.MainForm.WriteProgress("Synchronizing tables", False)
                UpdateTables()

                'Synchronize the Tracking table with all of the data tables
                'Do this first because the next step needs it
                Try
                    ' A synchronization failure is shown only as a warning, so the reload and
                    ' progress calls below still run.
                    Await Project.SynchTrackingRecordsAsync
                Catch ex As Exception
                    WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                End Try

                'Reload and display the Tracking table
                LoadTables(clsProject.enumTableTypes.Tracking)

                ' This argument-free call follows the reload and pairs with the progress message
                ' written before the update.
                modWRDB.MainForm.WriteProgress()
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub
End Class
