' Runs the database explorer's change-records, close, compact/repair, compare and copy-table
' commands. Each handler first passes a schema, permission or support-table check. It then shows a
' dialog or awaits project or database operations. Long operations are wrapped in TaskStart and
' TaskEnd and share the form's prog progress object and its Cancellation source. Copying refreshes
' the table list after each successful copy, and a change refreshes all open forms once its dialog
' closes.
Imports System.Data.Common
Imports WRDB.Data

Partial Public Class frmDBExplorer
    Inherits Form

    Private Async Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click, mnuChange.Click
        ' Only the first selected table's schema is checked, and the change dialog gets the list's
        ' current text as the table name.
        If Await MainForm.CheckDataTableSchemaAsync(lstTables.SelectedItem, prog) Then
            Dim frm As New frmChangeRecords(lstTables.Text, frmChangeRecords.enumChangeDelete.Change, prog)
            frm.ShowDialog(Me)
            ' The modal dialog is disposed explicitly before every open form is refreshed to show
            ' the changed records.
            frm.Dispose()
            Await RefreshAllFormsAsync(prog)
        End If

    End Sub

    Private Async Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Temporary tables are recreated only when the support tables are confirmed to exist.
        If Await MainForm.CheckSupportTablesExistAsync(prog) Then
            Project.CreateAllTempTables()
        End If
    End Sub

    Private Async Sub btnCompact_Click(sender As Object, e As EventArgs) Handles btnCompact.Click, mnuCompact.Click
        If HasTablePermissions(Project) Then
            ' Only a Cancel answer stops the operation; any other answer goes on to delete
            ' temporary objects.
            If WarningMsg("This tool will delete all temporary tables and views from the current database and attempt to perform a database compaction and repair operation (if this data provider supports it). You should only perform this operation when no other users are accessing this database.\n\nAre you sure you want to continue?", "") = DialogResult.Cancel Then
                Exit Sub
            End If

            With Project
                TaskStart("Compacting/repairing database for " & .Name)
                Dim clean As Boolean = False
                ' Repair runs only if the cleanup succeeds, but TaskEnd is reached in both cases.
                If Await .CleanDatabaseAsync() Then
                    ' The token source is built from the form's Cancellation and disposed as soon
                    ' as the repair returns.
                    Using ts As New CancellationTokenSourceEx(Cancellation)
                        Await .DB.RepairDatabaseAsync(prog, ts.Token, clean)
                    End Using
                End If
                TaskEnd()
            End With
        End If

    End Sub


    Private Async Sub btnCompare_Click(sender As Object, e As EventArgs) Handles btnCompare.Click, mnuCompare.Click
        If Await MainForm.CheckDataTableSchemaAsync(lstTables.SelectedItem, prog) Then
            ' At least two tables must be selected; the first two are compared, though only the
            ' first one's schema was checked.
            Await MainForm.CompareTables(lstTables.SelectedItems(0), lstTables.SelectedItems(1), prog)
        End If
    End Sub

    Private Async Sub btnCopyFrom_Click(sender As Object, e As EventArgs) Handles btnCopyFrom.Click, mnuCopyFrom.Click
        If Await MainForm.CheckDataTableSchemaAsync(lstTables.SelectedItem, prog) Then
            If HasTablePermissions(Project) Then
                Using frmCopy As New frmCopyTables
                With frmCopy
                    If .ShowDialog(Me) = DialogResult.OK Then
                        If .lstTables.SelectedItems.Count > 0 Then
                            If MessageBox.Show("Are you sure to want to copy all tables, and rename them in the process? Note that any existing table in your project with the new name will not be overwritten or updated; rather, a new table with the prefix 'Copy_of_' will be created.", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Cancel Then
                                Dim t As String
                                Dim t2 As String
                                For Each t In .lstTables.SelectedItems
                                    ' A blank Replace box makes the With text a prefix; for
                                    ' example, "Old_" turns "Sites" into "Old_Sites".
                                    If .txtReplace.Text.Trim = "" Then
                                        t2 = .txtWith.Text & t
                                    Else
                                        ' The Replace text is matched as typed, then in lower
                                        ' case, then in upper case. For example, with "sta" and
                                        ' "loc", "STA_Data" only matches at the third step and
                                        ' becomes "loc_Data".
                                        t2 = t.Replace(.txtReplace.Text, .txtWith.Text).Replace(.txtReplace.Text.ToLower, .txtWith.Text).Replace(.txtReplace.Text.ToUpper, .txtWith.Text)
                                    End If

                                    TaskStart(String.Format("Copying {0} in {1} to {2} in {3}", t, .cboProject.Text, t2, Project.Name))
                                    Using ts As New CancellationTokenSourceEx(Cancellation)
                                        ' Copying within the current project passes Nothing as the
                                        ' source project.
                                        If .cboProject.Text = Project.Name Then
                                            If Await Project.CopyTableAsync(t2, t, Nothing, False, False, "", prog, ts.Token) Then
                                                FillTableList()
                                            End If
                                        Else
                                            'different project; create a second clsProject object and copy over one at a time
                                            If MainWRDB.DataProviderAvailable(.cboProject.Text) Then
                                                Try
                                                    ' The form-level OtherProject field is rebuilt for
                                                    ' every selected table in the loop.
                                                    OtherProject = New clsProject(.cboProject.Text)
                                                Catch ex As DbSqlException
                                                    ' A connection error ends the current task and
                                                    ' abandons the remaining tables.
                                                    WarningMsg(ex.Message)
                                                    TaskEnd()
                                                    Exit Sub
                                                End Try
                                            Else
                                                ' If the provider is unavailable, the remaining
                                                ' tables are skipped without any message.
                                                TaskEnd()
                                                Exit Sub
                                            End If
                                            If Await Project.CopyTableAsync(t2, t, OtherProject, False, False, "", prog, ts.Token) Then
                                                FillTableList()
                                            End If
                                        End If
                                        TaskEnd()
                                    End Using
                                Next
                            Else
                                ' Declining the confirmation leaves the handler without copying
                                ' anything.
                                Exit Sub
                            End If
                        End If
                    End If
                End With
                End Using
            End If
        End If
    End Sub

End Class
