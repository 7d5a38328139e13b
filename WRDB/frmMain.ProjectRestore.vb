' Restores a zipped project archive into WRDB. The user picks a .zip, the support tables are
' checked, and the archive is unpacked into a temporary folder. The first unpacked file decides
' the path taken. A database file (.mdb, .sdb, .fdb, .sdf) is copied to a chosen location, and a
' project is created or updated to reference it and then opened. Otherwise each top-level .txt
' file is treated as one table: the schema version is checked, tables are chosen and ordered, a
' conflict dialog resolves existing tables, each table is imported and the tracking records are
' synchronised. Finally the elapsed time is reported and every open form is refreshed.
Imports System.ComponentModel
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.VisualBasic.FileIO
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when the user cancels, a check or import step aborts, or an exception is
    ''' caught. Returns True after either branch completes, even if the zip loop stopped early on a
    ''' failed import.
    ''' </summary>
    Private Async Function MgmtProjectRestore(prog As IProgress(Of clsProgress), progAll As IProgress(Of clsProgress), SelectedOnly As Boolean) As Task(Of Boolean)
        ' The token from this source is passed to the unpack, delete and import calls. The import
        ' loop also polls it before each table.
        Using cts As New CancellationTokenSourceEx(Cancellation)
            ' Read here but not used further in this method.
            Dim ExtendedFieldSize As Integer = modWRDB.Project.ExtendedFieldSize
            Dim FileName As String = ""
            ' Started only after the dialogs and support-table checks, so the reported minutes
            ' cover unpacking and importing but not the user's file choice.
            Dim Stopper As New Stopwatch()
            ' The unpacked archive lives only for the life of this Using block, which ends after
            ' the forms are refreshed.
            Using TempPath As New clsTempPath()

                ' Every Return inside this Try still runs the Finally below, so the progress bars
                ' are cleared and the menus are re-enabled on every exit path.
                Try
                    'Get the backup file to restore form
                    Using dlgArchive As New OpenFileDialog
                    With dlgArchive
                        .AddExtension = True
                        .CheckFileExists = True
                        .DefaultExt = ".zip"
                        ' Starts in the folder saved after the last successful unpack, falling
                        ' back to WRDBPath() the first time.
                        .InitialDirectory = GetSetting("WRDB6", "Archive", "Directory", WRDBPath())
                        .Filter = "Archive Files (*.zip)|*.zip"
                        .Title = "Select Archive"

                        ' Cancelling here returns before anything is unpacked or changed.
                        If .ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Return False

                        FileName = .FileName

                    End With
                    End Using

                    ' OrElse short-circuits, so the schema check runs only when the support tables
                    ' exist. Either failure ends the restore.
                    If Not Await CheckSupportTablesExistAsync(prog) _
                        OrElse Not Await CheckSupportTableSchemasAsync(prog) Then Return False


                    ' Menus stay disabled from here until the Finally block re-enables them. The
                    ' Finally also re-enables them for the early returns above, which never
                    ' disabled them.
                    EnableMenus(False)

                    'Restore the archive to a temporary folder.
                    Stopper.Start()
                    ' Holds the project that was open when the restore started. It is used for the
                    ' schema version, the table checks and the imports.
                    Dim CurrentProject As clsProject = modWRDB.Project
                    ' Unpacks the whole archive into the temporary folder before any of its
                    ' contents are inspected.
                    Await RestoreToFolder(FileName, TempPath.Path, prog, cts.Token)


                    'Remember the archive name for next time.
                    SaveSetting("WRDB6", "Archive", "Directory", Path.GetDirectoryName(FileName))

                    'Find the database file.
                    Dim RestoredFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) =
                        My.Computer.FileSystem.GetFiles(TempPath.Path, FileIO.SearchOption.SearchTopLevelOnly)

                    ' An empty archive is reported and ends the restore. The directory setting
                    ' saved just above is kept.
                    If RestoredFiles.Count = 0 Then
                        WarningMsg("The selected archive does not contain any files.")
                        Return False
                    End If

                    ' Only the first top-level file is inspected; its extension alone selects the
                    ' database-file branch or the table-import branch.
                    Dim archiveFileName As String = RestoredFiles(0)


                    ' The database-file branch leaves this at 1, so the final message reports one
                    ' file. The zip branch overwrites it with the count of tables actually
                    ' imported.
                    Dim RestoredTables As Integer = 1

                    ' Saved so that the project's schema version can be put back after the
                    ' restore, whatever the import steps do to it.
                    Dim originalVersion As clsProject.enumSchemaVersion = CurrentProject.SchemaVersion

                    ' Upper-casing makes the match case-insensitive. For example, "lake.Sdb"
                    ' yields ".SDB" and takes the database-file branch.
                    Select Case Path.GetExtension(archiveFileName).ToUpper()
                        Case ".MDB", ".SDB", ".FDB", ".SDF"
                            'We are going to create a new project for this database file.
                            If Not ApplicationSettings.ExpertMode Then
                                ' Expert mode skips this confirmation. Otherwise cancelling ends
                                ' the restore before anything is copied.
                                If WarningMsg("A new WRDB Project will be created (or existing one updated) to reference the database file being restored. You will be prompted to enter the location where the database file is to be stored and the Project name which will reference it.\n\nAre you sure you want to continue?") = System.Windows.Forms.DialogResult.Cancel Then
                                    Return False
                                End If
                            End If

                            ' The save dialog proposes the unpacked file's own name inside
                            ' WRDBPath() and keeps its extension.
                            With New SaveFileDialog()
                                .InitialDirectory = WRDBPath()
                                .FileName = Path.GetFileName(archiveFileName)
                                .AddExtension = True
                                .AutoUpgradeEnabled = True
                                .CheckPathExists = True
                                .DefaultExt = Path.GetExtension(archiveFileName)
                                .OverwritePrompt = True
                                .Title = "Restore Database File To..."

                                ' Cancelling the save dialog returns False (the Else below). No
                                ' file is copied and no project is touched.
                                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                    'User clicked OK; make a copy of the Project database file the user specified.
                                    Dim DbNewPath As String = .FileName
                                    ' Overwrites any file already at the chosen path;
                                    ' OverwritePrompt has already asked the user about that.
                                    My.Computer.FileSystem.CopyFile(archiveFileName, DbNewPath, True)

                                    'Create a new Project to reference the new database file
                                    Dim ProjectName As String = Path.GetFileNameWithoutExtension(DbNewPath)
                                    ' The project name is the chosen file name without its
                                    ' extension. For example, "C:\Data\Lake.sdb" becomes "Lake".
                                    With New frmCreateProject()
                                        .txtProjectName.Text = ProjectName

                                        'Get the description of the original project
                                        For Each key As String In Data.clsConnections.GetProjectList.Keys
                                            ' Case-insensitive lookup. If a registered project
                                            ' already has this name, its stored description
                                            ' pre-fills the dialog.
                                            If key.ToUpper = ProjectName.ToUpper Then
                                                .txtDescription.Text = Data.clsConnections.GetProjectList(key)
                                                Exit For
                                            End If
                                        Next

                                        ' Cancelling the create-project dialog ends the restore,
                                        ' leaving the copied database file in place.
                                        If .ShowDialogEx(Me) = System.Windows.Forms.DialogResult.OK Then
                                            'Create the new Project
                                            Dim exists As Boolean = False
                                            ' Finds an existing project whose name differs only in
                                            ' case and adopts that key's spelling. This makes the
                                            ' replacement update that entry rather than add a
                                            ' near-duplicate.
                                            For Each key As String In Data.clsConnections.GetProjectList.Keys
                                                If key.ToUpper = ProjectName.ToUpper Then
                                                    ProjectName = key
                                                    exists = True
                                                    Exit For
                                                End If
                                            Next
                                            ' The user gets a chance to keep the existing
                                            ' project's database reference; cancelling returns
                                            ' with the file already copied.
                                            If exists Then
                                                If WarningMsg(String.Format("The Project name you entered ({0}) is the same as for an existing project. Are you sure you want to replace that existing project's database reference to the database file you just restored?", ProjectName)) = System.Windows.Forms.DialogResult.Cancel Then Return False
                                            End If

                                            ' The description comes from the dialog's text box,
                                            ' which the user may have edited from the pre-filled
                                            ' value.
                                            Dim p As New clsProject(ProjectName, False)
                                            p.Description = .txtDescription.Text
                                            .Dispose()

                                            'We are gambling that the user did not modify the restored database file name when prompted to enter the name of the file
                                            Dim DBType As Data.clsDB.enumDBType
                                            ' The provider type comes from the extension of the
                                            ' unpacked file, not of the save path. For example,
                                            ' ".FDB" selects Firebird_Embedded.
                                            Select Case Path.GetExtension(archiveFileName).ToUpper()
                                                Case ".MDB"
                                                    DBType = Data.clsDB.enumDBType.Access
                                                Case ".SDB"
                                                    DBType = Data.clsDB.enumDBType.SQLite
                                                Case ".FDB"
                                                    DBType = Data.clsDB.enumDBType.Firebird_Embedded
                                            End Select
                                            ' The data provider points at the newly copied file,
                                            ' not at the temporary copy.
                                            p.DB = Data.clsDB.GetDataProvider(DBType, DbNewPath)

                                            ' The project's connection information is stored
                                            ' first, and then that project is opened as the
                                            ' current one.
                                            Data.clsConnections.SetProjectInfo(p)
                                            ' From here modWRDB.Project is the new project, while
                                            ' CurrentProject still refers to the one open when the
                                            ' restore began.
                                            modWRDB.SetProject(ProjectName, False, False)
                                        Else
                                            Return False
                                        End If

                                    End With
                                Else
                                    Return False
                                End If
                            End With

                        Case Else
                            'The archive is a .zip file.
                            If Not ApplicationSettings.ExpertMode Then
                                ' Expert mode skips this warning. The wording changes with
                                ' SelectedOnly between "Selected" and "All".
                                If WarningMsg(If(SelectedOnly, "Selected", "All") & " tables found in a project archive that you select will be imported into your current project. Existing data tables in this project having the same names can be overwritten or appended you (you will be prompted). Support tables will be updated with new records found in the archived Support tables. You are advised to backup this Project before continuing.\n\nAre you sure you want to continue?") = System.Windows.Forms.DialogResult.Cancel Then Return False
                            End If
                            ' Starts at the enum's default value. While it is None, each
                            ' conflicting table shows the restore dialog. After Apply to All is
                            ' ticked, it holds the chosen action for all later conflicts.
                            Dim ArchiveAction As New frmArchiveRestore.enumResult

                            'Get a list of archive files that may contain data tables to restore
                            Dim DataFiles As New List(Of String)
                            ' Only top-level .txt files are candidate tables. Matching .sql files
                            ' are looked up later, per table.
                            For Each File As String In FileIO.FileSystem.GetFiles(TempPath.Path, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly)
                                If Path.GetExtension(File).ToUpper() = ".TXT" Then
                                    DataFiles.Add(File)
                                End If
                            Next

                            'Check the archive schema version
                            Dim archiveVersion As clsProject.enumSchemaVersion = CurrentProject.GetSchemaVersionArchive(TempPath.Path)
                            ' An unknown, newer or older archive schema each needs confirmation. A
                            ' matching version proceeds without a prompt.
                            If archiveVersion = clsProject.enumSchemaVersion.Unknown Then
                                If WarningMsg("The archive was examined and the schema version could not be determined. If you restore this archive, some fields may be missing or truncated. In addition, invalid files may cause an error to occur which will prevent the table from being restored.\n\nDo you want to restore this archive anyway?") = System.Windows.Forms.DialogResult.Cancel Then
                                    Return False
                                End If
                            ElseIf archiveVersion > CurrentProject.SchemaVersion Then
                                If WarningMsg(String.Format("The archive was examined and determined to contain data backed up from a Project with a newer schema version: {0}. If you restore this archive, some fields may be missing or truncated.\n\nDo you want to restore this archive anyway?", archiveVersion.ToFmt)) = System.Windows.Forms.DialogResult.Cancel Then
                                    Return False
                                End If
                            ElseIf archiveVersion < CurrentProject.SchemaVersion Then
                                If WarningMsg(String.Format("The archive was examined and determined to contain data backed up using an older schema version: {0}.\n\nDo you want to restore from this archive anyway?", archiveVersion.ToFmt)) = System.Windows.Forms.DialogResult.Cancel Then
                                    Return False
                                End If
                            End If

                            ' In this mode the user's selection replaces the list, and the
                            ' Settings-first ordering below is not applied.
                            If SelectedOnly Then

                                'Let the user pick the tables to be imported
                                With New frmSelect(True)
                                    'Add a list of tables to select from
                                    For Each file As String In DataFiles
                                        ' Each table is listed by file name without ".txt". For
                                        ' example, "Results.txt" is shown as "Results".
                                        If file.EndsWith(".txt", StringComparison.InvariantCultureIgnoreCase) Then _
                                            .lstItems.Items.Add(Path.GetFileNameWithoutExtension(file))
                                    Next

                                    ' Cancelling the table selection ends the restore before any
                                    ' table is imported.
                                    If .ShowDialogEx() = System.Windows.Forms.DialogResult.Cancel Then Return False
                                    DataFiles.Clear()
                                    ' Paths are rebuilt from the selected names. For example,
                                    ' "Results" becomes "<temp folder>\Results.txt".
                                    For Each ItemChecked As Object In .lstItems.SelectedItems
                                        DataFiles.Add(Path.Combine(TempPath.Path, ItemChecked & ".txt"))
                                    Next

                                End With

                            Else
                                'Move the Settings file to the front; it needs to be imported first due to dependencies
                                For i As Integer = 0 To DataFiles.Count - 1
                                    ' Removing and re-inserting keeps the count unchanged, so the
                                    ' index loop stays valid. For example, [A, Settings, B]
                                    ' becomes [Settings, A, B], and the loop then continues at B.
                                    Dim DataFile As String = DataFiles(i)
                                    If Path.GetFileNameWithoutExtension(DataFile).ToUpper = "SETTINGS" Then
                                        DataFiles.RemoveAt(i)
                                        DataFiles.Insert(0, DataFile)
                                    End If
                                Next
                            End If

                            ' Counts only tables whose import succeeded; skipped and failed tables
                            ' are not included.
                            Dim ImportedCount As Integer = 0
                            For Each File As String In DataFiles
                                ' Cancellation is checked before each table, so a table already
                                ' being imported finishes first.
                                If cts.IsCancellationRequested Then Return False

                                ' The position comes from IndexOf. For example, the third of five
                                ' files reports "Importing table 3 of 5".
                                progAll.Report(New clsProgress(String.Format("Importing table {0:N0} of {1:N0}", DataFiles.IndexOf(File) + 1, DataFiles.Count), DataFiles.IndexOf(File) + 1, DataFiles.Count, True))

                                ' An empty validated name stops the whole loop, not just this
                                ' table. Tables already imported are kept, and the tracking sync
                                ' still runs.
                                Dim TableName As String = CurrentProject.DB.SQLGetValidTableName(Path.GetFileNameWithoutExtension(File))
                                If TableName = "" Then Exit For

                                ' False imports into an empty or new table; True appends to the
                                ' existing rows.
                                Dim mergeCode As Boolean = False

                                'Check if the table exists and if the user wants to handle it
                                If Await CurrentProject.DB.TableExistsAsync(TableName) AndAlso Not modWRDB.Project.IsOtherTable(TableName) Then
                                    With New frmArchiveRestore()
                                        If Not modWRDB.Project.HasTablePermissions Then .btnNewTable.Enabled = False
                                        Dim NewTableName = TableName
                                        Select Case ArchiveAction
                                            Case Is = frmArchiveRestore.enumResult.None
                                                ' Appends "_Copy" until the name is free. For
                                                ' example, with "Results" and "Results_Copy" both
                                                ' taken, the result is "Results_Copy_Copy".
                                                Do
                                                    'Add a suffix to make a unique new table name
                                                    NewTableName &= "_Copy"
                                                Loop Until Not Await modWRDB.Project.DB.TableExistsAsync(NewTableName)
                                                ' Fills the dialog's placeholders with the table
                                                ' name and the size of its backup file.
                                                .lblWarning.Text = .lblWarning.Text.Replace("tblname", Proper(TableName)) &
                                                    $" The backup file size for this table is {GetSizeString(My.Computer.FileSystem.GetFileInfo(File).Length)}."
                                                .btnNewTable.Text = .btnNewTable.Text.Replace("newtbl", NewTableName)
                                                ' Appending is not offered for the settings table.
                                                .btnAppend.Enabled = Not modWRDB.Project.IsSettingsTable(TableName)
                                                ' Creating a new table is offered only for data
                                                ' tables.
                                                .btnNewTable.Enabled = modWRDB.Project.IsDataTable(TableName)
                                                .ShowDialogEx(Me)
                                                ' With Apply to All ticked, the chosen action is
                                                ' remembered and every later conflicting table uses
                                                ' it without a prompt.
                                                If .chkApplyToAll.Checked Then
                                                    ArchiveAction = .RestoreAction
                                                End If
                                            ' An action is already remembered, so it is applied
                                            ' without showing the dialog.
                                            Case Else
                                                .RestoreAction = ArchiveAction
                                        End Select

                                        Select Case .RestoreAction
                                            Case frmArchiveRestore.enumResult.Overwrite
                                                ' Without table permissions the rows are deleted but
                                                ' the table is kept. With permissions the table
                                                ' itself is deleted.
                                                If Not modWRDB.Project.HasTablePermissions Then
                                                    Await modWRDB.Project.DB.ExecuteNonQueryAsync($"DELETE FROM {modWRDB.Project.FullTableName(TableName)}", cts.Token)
                                                Else
                                                    Await modWRDB.Project.DeleteTableAsync(TableName, True)
                                                End If
                                                mergeCode = False
                                            Case frmArchiveRestore.enumResult.Append
                                                mergeCode = True
                                                'An existing table is automatically expanded as needed during the import
                                            Case frmArchiveRestore.enumResult.NewTable
                                                ' The new name chosen above becomes the import
                                                ' target; an empty result ends the whole restore.
                                                TableName = Await modWRDB.Project.CreateTableAsync(NewTableName)
                                                If TableName = "" Then Return False
                                                mergeCode = False
                                            Case frmArchiveRestore.enumResult.Skip 'Skip this table
                                                ' Skip with Apply to All ends the restore, so no
                                                ' later table is imported or synchronised.
                                                If .chkApplyToAll.Checked Then
                                                    'If skip was selected and Apply to All is checked, it can be assumed that the user doesn't want to import any more tables
                                                    Return False
                                                Else
                                                    Continue For 'Skip this table only; continue to next table
                                                End If
                                            ' Cancel ends the restore immediately; tables imported
                                            ' so far stay in place.
                                            Case frmArchiveRestore.enumResult.Cancel
                                                Return False
                                        End Select

                                    End With
                                End If

                                ' A missing table cannot be created without permissions, so this
                                ' table is reported and skipped.
                                If Not Await CurrentProject.DB.TableExistsAsync(TableName) AndAlso Not CurrentProject.HasTablePermissions Then
                                    WarningMsg($"You are trying to restore a table ({TableName}) from the archive but it does not already exist and you don't currently have permission to create new tables. You must log in to the database with higher permissions to create the empty table first or restore the archive.")
                                    Continue For
                                End If

                                'Import the Table
                                If CurrentProject.IsDataTable(TableName) OrElse CurrentProject.IsSupportTable(TableName) OrElse CurrentProject.IsSettingsTable(TableName) Then
                                    If Await CurrentProject.ImportTableAsync(TableName, File, mergeCode, True, prog, cts.Token) Then
                                        ' A journal entry is written for each successful import,
                                        ' recording the table as restored.
                                        frmJournal.AddJournalEntry(modWRDB.Project, TableName, frmJournal.enumJournalEntry.Restore, 0, "")
                                        ImportedCount += 1
                                    Else
                                        Exit For
                                    End If

                                ElseIf CurrentProject.IsOtherTable(TableName) Then
                                    ' Restore .sql if it exists
                                    Dim sqlFile = System.Text.RegularExpressions.Regex.Replace(File, "\.txt", ".sql", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                                    ' The .sql file name comes from replacing ".txt"
                                    ' case-insensitively; for example, "Lookup.TXT" gives
                                    ' "Lookup.sql". An other table with no .sql file is not
                                    ' imported.
                                    If My.Computer.FileSystem.FileExists(sqlFile) Then
                                        Dim sqlContent As String = My.Computer.FileSystem.ReadAllText(sqlFile)
                                        Select Case CurrentProject.DB.DatabaseType
                                            Case Data.clsDB.enumDBType.Oracle
                                                'Do nothing
                                            Case Else
                                                ' For every provider except Oracle, "[dbo]."
                                                ' qualifiers are removed from the script before it
                                                ' runs.
                                                sqlContent = sqlContent.Replace("[dbo].", "")
                                        End Select

                                        ' Execute SQL to recreate the table
                                        Dim sqlResult As Integer = modWRDB.Project.DB.ExecuteNonQuery(sqlContent)
                                        ' Resets the provider's schema after the script runs, so
                                        ' the later import works against the table the script just
                                        ' created.
                                        CurrentProject.DB.ResetSchema()

                                        ' A failed script is reported, and this table is skipped;
                                        ' the remaining tables still continue.
                                        If sqlResult = clsProject.enumNonQueryExceptions.SQLCommandException Then
                                            'The archive was not compatible
                                            WarningMsg($"Unable to create table defined in {System.IO.Path.GetFileName(sqlFile)}. This is likely caused by trying to restore from and archive that was created from a Project which used a different data provider (e.g., the source was Oracle and the current is SQL Server).\n\nYou can recreate the tables manually or edit the .sql file in the archive (zip) file to make it compatible with your current database type and execute using the Database Explorer.")
                                            Continue For
                                        End If

                                        ' Import content
                                        If Not Await CurrentProject.ImportTableAsync(TableName, File, False, True, prog, cts.Token) Then
                                            ' A failed import stops the loop, as it does for the
                                            ' other table types.
                                            Exit For
                                        End If
                                        ImportedCount += 1
                                    End If
                                End If
                            Next File

                            ' Replaces the initial 1 with the number of tables actually imported.
                            RestoredTables = ImportedCount

                            ' A failure while synchronising tracking records is shown to the user,
                            ' but it does not make the restore return False.
                            Try
                                'Update the sync records
                                prog.Report(New clsProgress("Updating Tracking table; please stand by...", False))
                                Await modWRDB.Project.SynchTrackingRecordsAsync()
                                prog.Report(Nothing)
                            Catch ex As Exception
                                WarningMsg(ex.Message, , ex)
                            End Try

                    End Select

                    ' Puts the schema version back to the value read before unpacking.
                    CurrentProject.SchemaVersion = originalVersion
                    ' The summary below converts elapsed seconds to minutes; for example, 90
                    ' seconds is shown as 1.50.
                    prog.Report(Nothing)

                    'Inform user of results
                    WarningMsg(String.Format("{0:N0} files from the selected archive have been restored from {1}; it took {2:N2} minutes.", RestoredTables, Path.GetFileName(FileName).Replace("\", "\\"), Stopper.Elapsed.TotalSeconds / 60), "", Nothing, False, "Restore from Archive")

                    CurrentProject = Nothing

                    'Synch all the open reports
                    Await RefreshAllFormsAsync(prog)

                Catch ex As DbSqlException
                    ' Database errors are shown as a plain warning. Every other exception goes to
                    ' the error form.
                    WarningMsg(ex.Message)
                    Return False
                Catch ex As Exception
                    'Openning the TextFieldParser can cause the following error: 
                    '   An unhandled exception of type 'System.Exception' occurred in wrdb.dll
                    '   Memory gates checking failed because the free memory ...
                    'Or with Oracle (due to data conversion?):
                    '   An unhandled exception of type 'System.Runtime.InteropServices.SEHException' occurred in WRDB.dll
                    '   External component has thrown an exception.
                    frmError.ErrorMsg("", ex, modWRDB.Project)
                    Return False
                Finally
                    ' Runs on every exit, including early returns: clears both progress displays,
                    ' updates the title bar and re-enables the menus.
                    prog.Report(Nothing)
                    progAll.Report(Nothing)
                    SetTitlebarText()
                    Me.Refresh()
                    prog.Report(Nothing)
                    EnableMenus(True)
                End Try

            End Using
        End Using

        ' Reached only when no step returned early and no exception was caught.
        Return True

    End Function


End Class
