' Handles the Edit menu's data entry, delete-selected and delete-all actions on the main form.
' Data entry runs schema checks once per session (tracked by AlreadyChecked) and builds an import
' object pointed at an empty temp file. It then shows the entry dialog and, if accepted, imports
' the typed rows into the active table, refreshes the grid and forms, and writes tracking and
' journal records. Delete-selected hands the work to a change-records dialog and then refreshes
' counts for every open browser. Delete-all issues one DELETE statement after two confirmations.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.IO
Imports WRDB.Browsers
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Errors
Imports WRDB.Forecast
Imports WRDB.Import
Imports WRDB.Maps
Imports WRDB.Plots
Imports WRDB.Reports

Partial Public Class frmMain
    Inherits Form

#Region "Edit Menu"

#Region "Edit Menu: Data Entry"

    'Progress indicator

    Private Async Function EditDataEntry(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        ' The token from this source is passed to SetDataSourceAsync and ImportTableAsync, and the
        ' source is disposed when the Using block ends.
        Using cts As New CancellationTokenSourceEx(Me.Cancellation)
            frmInfoMsg.ShowInfoMsg("Data Entry", "The data entry form gives you a convenient way to enter new data into your Working table by typing in the date-times and values for PCodes that you choose. The data entry form is very similar in format to the Import Data form, but it has been simplified and made suitable for manual data entry.\n\nIf you already have columnar data in a spreadsheet or text file, you may find it to be easier to use the import tool (Edit | Import File) or better yet, just copy the columnar data and column headings to the clipboard and use Edit | Paste/Import.")

            prog.Report(New clsProgress("Initializing..."))
            'Do a bunch of database checks and updates first
            If Not AlreadyChecked Then
                ' This returns before menus are disabled, so nothing needs to be re-enabled on
                ' failure.
                If Not Await CheckDataTableSchemaAsync(ActiveTableName(), prog) Then Return False
            End If
            EnableMenus(False)

            Dim import As clsWRDBImport
            prog.Report(New clsProgress("Initializing data entry form"))

            If Not AlreadyChecked Then
                ' These checks run after EnableMenus(False), so each failure re-enables menus
                ' before returning. AlreadyChecked is set only when both pass, so a failure
                ' repeats every check on the next call.
                If Not Await CheckSupportTablesExistAsync(prog) Then EnableMenus(True) : Return False
                If Not Await CheckSupportTableSchemasAsync(prog) Then EnableMenus(True) : Return False
                AlreadyChecked = True
            End If

            'Initialize the import object
            import = New clsWRDBImport(PrintDoc, Project)
            Await InitializeImportAsync(import, True)

            'Create dummy import temp file
            File.CreateText(Path.Combine(import.TempPath.Path, "DataEntry.txt")).Close()
            ' The import works from a file name even for typed data, so the empty DataEntry.txt
            ' created just above in the import's temp folder is used as its source.
            import.ImportFilename = Path.Combine(import.TempPath.Path, "DataEntry.txt")

            Await import.SetDataSourceAsync(prog, cts.Token)

            ' Progress is cleared before the modal dialog so the indicator is not left running
            ' while the user types.
            prog.Report(Nothing)     'Don't mess with progress if not continuing

            ' Rows are imported only when the dialog is accepted. On cancel, the cleanup below
            ' still runs and the function still returns True.
            If import.ShowDataEntry(Me) Then
                If Await Project.ImportTableAsync(ActiveTableName(), import.DataTable, True, False, prog, cts.Token) Then
                    modSettings.ApplicationSettings.ResetEditTime()
                    Await ActiveBrowser.FillGridAsync()

                    'Add entry into the journal
                    Project.UpdateTrackingRecord(ActiveTableName(), Project.GetRecordCount(ActiveTableName()), True)
                    ' The journal records how many rows were imported and the description entered
                    ' in the dialog.
                    frmJournal.AddJournalEntry(Project, ActiveTableName(), frmJournal.enumJournalEntry.DataEntry, import.NumRecordsImported, import.JournalDescription)

                    Await modWRDB.RefreshAllFormsAsync(prog)
                    modSettings.ApplicationSettings.ResetEditTime()
                End If
            End If

            ' The import object is disposed on both the accepted and cancelled paths.
            import.Dispose()
            import = Nothing

            frmJournal.ClearJournalDescription()

            'Enable menus
            EnableMenus(True)

            prog.Report(Nothing)     'Clear progress after finished

            Activate()             'Activate the main form to get focus after another form has closed

            ' False is returned only when a schema or support-table check fails, not when the user
            ' cancels.
            Return True
        End Using
    End Function

#End Region

#Region "Edit Menu: Delete and DeleteAll"

    ''' <summary>
    ''' Deleting is done inside frmChangeRecords in Delete mode. The function returns False only if
    ''' the schema check fails.
    ''' </summary>
    Friend Async Function EditDelete(ByVal TableName As String) As Task(Of Boolean)
        'Do a bunch of database checks and updates first
        If Not Await CheckTableSchema(TableName, prog) Then Return False

        'Now change all selected records to DELETED
        ShowAllRecordsWarning()

        Using frm As New frmChangeRecords(TableName, frmChangeRecords.enumChangeDelete.Delete, prog)
            frm.ShowDialogEx(Me)
        End Using

        'Update all the counts
        For Each F In WRDBForms
            ' Counts and tracking are refreshed for every open browser, not just the active one.
            ' Other entries in WRDBForms are skipped.
            If TypeOf F.Value Is frmBrowser Then
                Dim ChildBrowser = DirectCast(F.Value, frmBrowser)
                Await ChildBrowser.ResetMyRecordCounts(prog)

                'Update tracking record
                Project.UpdateTrackingRecord(ChildBrowser.TableName, Project.GetRecordCount(ChildBrowser.TableName))

                'Close the selected record list box on the edit menu as it is now out of date...otherwise it could send you into never-never land
                If ActiveBrowser IsNot Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()
            End If
        Next

        Return True
    End Function

    Private Async Function EditDeleteAll(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        'Do a bunch of database checks and updates first
        If Not Await CheckDataTableSchemaAsync(ActiveTableName(), prog) Then Return False

        ShowAllRecordsWarning()

        ' The count is taken before deleting, so the prompt and the later journal entry report the
        ' number of rows that existed.
        Dim NumRec As Integer = Await ActiveBrowser.GetRecordCountAsync()
        ' Both prompts default to No (Button2), so pressing Enter cancels.
        If MessageBox.Show($"This will delete all {NumRec:N0} records in the currently selected table ({ActiveTableName()}).\n\nAre you sure you want to continue?".ToFmt,
                           "Delete All Records", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then Return False

        If MessageBox.Show("WARNING! Unless you have backed up this table first, you will not be able to undo this operation and the data will be permanently deleted.\n\nAre you SURE you want to continue?".ToFmt,
                           "Delete All Records", MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2) = DialogResult.No Then Return False

        EnableMenus(False)
        prog.Report(New clsProgress("Deleting all records", True))

        Using cts As New CancellationTokenSourceEx(Cancellation)
            ' The WHERE clause is dropped, deleting every row, only when the browser shows all
            ' owners' records and the user is logged in or has at least the Standard role.
            ' Otherwise only rows whose Owner matches the current user name are deleted, with
            ' quotes doubled so O'Neil becomes O''Neil in the literal.
            If Await Project.DB.ExecuteNonQueryAsync(String.Format("DELETE FROM {0} {1}", Project.FullTableName(ActiveTableName()), IIf(ActiveBrowser.ShowAllOwnerRecords And (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard)), "", String.Format("WHERE Owner='{0}'", Replace(modSettings.ApplicationSettings.UserName, "'", "''")))), cts.Token) = clsProject.enumNonQueryExceptions.SQLCommandException Then Return False

            modSettings.ApplicationSettings.ResetEditTime()

            'Update tracking record
            Project.UpdateTrackingRecord(ActiveTableName(), Project.GetRecordCount(ActiveTableName()))

            ' The grid is refilled so it no longer shows the deleted rows.
            Await ActiveBrowser.FillGridAsync()

            If ActiveBrowser IsNot Nothing Then
                Await ActiveBrowser.ResetMyRecordCounts(prog)
                ActiveBrowser.CloseSelectedRecordsBrowser()
            End If

            'Make journal entry
            frmJournal.AddJournalEntry(Project, ActiveTableName(), frmJournal.enumJournalEntry.Delete, NumRec, "", "All Records Deleted")
        End Using

        ' Progress is cleared and menus are restored only on the success path.
        prog.Report(Nothing)
        EnableMenus(True)
        frmJournal.ClearJournalDescription()

        Return True
    End Function

#End Region

#End Region

End Class
