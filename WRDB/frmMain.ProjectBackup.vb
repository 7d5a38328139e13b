' Builds a zip archive of project data. The archive can hold the database file, the active or
' selected table with the support records it references, every project table plus view scripts, or
' only validated records. The option comes from the archive dialog or from the caller. Each choice
' is exported into a temporary folder, which is then zipped to a file the user picks. For Working
' tables, the user may then drop the table or purge the archived rows.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Oracle.ManagedDataAccess
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Graph
Imports WRDB.Reports
Imports WRDB.WebMap
Imports ZedGraph

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Returns True only after the zip has been written and any follow-up prompt has been handled.
    ''' It returns False when the user picks None or cancels the save dialog, for the Scheduled
    ''' option, and when any export step fails.
    ''' </summary>
    Friend Async Function MgmtProjectBackup(ByVal AutoArchiveOption As frmArchive.enumArchiveOption,
                                            ByVal prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        Dim ts As Stopwatch
        Dim frm As frmArchive
        Dim Msg As String
        Dim Option1 As frmArchive.enumArchiveOption
        Dim Dlg As SaveFileDialog
        Dim ExportPrj As clsProject
        Dim TablesToExport() As String
        Dim i As Integer
        Dim temp As String
        Dim StationQuery As String
        Dim ActiveTable As String
        Dim tablenames As List(Of String)
        Dim tablename As String
        Dim TableType As clsProject.enumTableTypes
        Dim TableName2 As String
        Dim TypeField As String
        Dim StationQuery1 As String
        ' One token from this source is passed to every export, delete and zip call, so a single
        ' cancellation stops the whole archive.
        Using CancellationTokenSourceEx = New CancellationTokenSourceEx(Cancellation)
            ts = New Stopwatch
            ' None means the user must choose interactively; any other value skips the option
            ' dialog, but the save-file dialog is still shown.
            If AutoArchiveOption = frmArchive.enumArchiveOption.None Then
                'get archive option
                frm = New frmArchive
                ' Options that depend on an active table are disabled when no table is open.
                If ActiveTableName() = "" Then
                    frm.lnkTable.Enabled = False
                    frm.lnkSelected.Enabled = False
                End If
                ' A raw database copy is offered only for Access and MySQL projects, whose
                ' DataSource is copied below as a plain file.
                If Project Is Nothing OrElse (Project.DB.DatabaseType <> clsDB.enumDBType.Access AndAlso Project.DB.DatabaseType <> clsDB.enumDBType.MySQL) Then
                    frm.lnkDatabase.Enabled = False
                End If
                frm.ShowDialogEx(Me)
                Option1 = frm.ArchiveOption
                frm.Dispose()
                frm = Nothing
            Else
                Option1 = AutoArchiveOption
            End If
            ' Builds the default file name prefix from the project name plus a word or table name
            ' for the chosen option.
            Msg = Project.Name
            Select Case Option1
                Case frmArchive.enumArchiveOption.None
                    Return False
                Case frmArchive.enumArchiveOption.Scheduled
                    ' If exactly one WRDB.Tasks process is running, the user is pointed to its
                    ' tray icon; otherwise the tasks program is started with the Archive argument.
                    ' Either way, no archive is made here.
                    If Process.GetProcessesByName("WRDB.Tasks").Length = 1 Then
                        WarningMsg("WRDB Tasks is already running; configure scheduled archives by clicking on the tray icon.")
                    Else
                        StartProcess(Path.Combine(My.Application.Info.DirectoryPath, "WRDB.Tasks.exe"), "Archive")
                    End If
                    Return False
                Case frmArchive.enumArchiveOption.Database
                    Msg &= " DB"
                Case frmArchive.enumArchiveOption.Selected
                    Msg &= " Selected"
                Case frmArchive.enumArchiveOption.Table
                    Msg &= " " & ActiveTableName()
                Case frmArchive.enumArchiveOption.Validated,
                        frmArchive.enumArchiveOption.Validated_Selected
                    Msg &= " Validated " & ActiveTableName()
            End Select
            ' The suggested name follows the pattern "<prefix> Backup-yyyyMMdd HHmm.zip", for
            ' example "Lake Flow Backup-yyyyMMdd HHmm.zip" for table Flow in project Lake. The
            ' starting folder is the last one used, or WRDBPath.
            Dlg = New SaveFileDialog With {
                .AddExtension = True,
                .CreatePrompt = False,
                .DefaultExt = ".zip",
                .InitialDirectory = GetSetting("WRDB6", "Archive", "Directory", WRDBPath),
                .FileName = $"{Msg} Backup-{Now:yyyyMMdd HHmm}.zip",
                .Filter = "Archive File (*.zip)|*.zip",
                .SupportMultiDottedExtensions = False,
                .OverwritePrompt = True,
                .Title = "Select Archive"
            }
            ' Cancelling here returns before menus are disabled and before the timer starts.
            If Dlg.ShowDialog(Me) = DialogResult.Cancel Then Dlg.Dispose() : Return False
            temp = Dlg.FileName
            Dlg.Dispose()
            Dlg = Nothing

            ' The stopwatch starts only now, so the reported duration excludes the time spent in
            ' the dialogs.
            EnableMenus(False)
            ts.Start()

            ExportPrj = Project
            ' Every exported file is written into this scratch folder, whose contents are zipped
            ' at the end of the block. An early Return False leaves the block without creating the
            ' zip.
            Using ExportPath = New clsTempPath

                ' The folder is saved before exporting, so it becomes the next default even if the
                ' export later fails.
                SaveSetting("WRDB6", "Archive", "Directory", Path.GetDirectoryName(temp))

                Select Case Option1
                    ' The DataSource file is copied under its own name, overwriting any file of
                    ' that name in the scratch folder.
                    Case frmArchive.enumArchiveOption.Database
                        'copy the database file to the temp path
                        My.Computer.FileSystem.CopyFile(ExportPrj.DB.DataSource, Path.Combine(ExportPath.Path, Path.GetFileName(ExportPrj.DB.DataSource)), True)
                    ' Table exports the active table as is; Selected exports the shared
                    ' selected-data table with an explicit SELECT *. Both write to a file named
                    ' after the active table.
                    Case frmArchive.enumArchiveOption.Table,
                            frmArchive.enumArchiveOption.Selected
                        'export the active table
                        ActiveTable = IIf(Option1 = frmArchive.enumArchiveOption.Table, ActiveTableName, clsProject.SelectedData)
                        prog.Report(New clsProgress($"Exporting {ActiveTable}"))
                        If Not Await ExportPrj.ExportTableAsync(ActiveTable, Path.Combine(ExportPath.Path, $"{ActiveTableName}.txt"),
                                                                IIf(Option1 = frmArchive.enumArchiveOption.Table, "", $"SELECT * FROM {ExportPrj.FullTableName(ActiveTable)}"),
                                                                prog, CancellationTokenSourceEx.Token, False) Then
                            ' Any failed export aborts the archive with no zip written.
                            Return False
                        End If
                        ' Only a full-table archive is journaled.
                        If Option1 = frmArchive.enumArchiveOption.Table Then frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Archive)

                        'export the support table records referenced by the exported table
                        For TableType = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Validation
                            ' The loop walks the enum range from Stations to Validation, so it
                            ' depends on that enum order. Each member's name doubles as the
                            ' support table name and the output file name.
                            TableName2 = TableType.ToString
                            prog.Report(New clsProgress($"Exporting {TableName2}"))
                            ' TypeField stays empty for types that are not matched below, such as
                            ' Tracking.
                            TypeField = ""
                            Select Case TableType
                                Case clsProject.enumTableTypes.Stations
                                    TypeField = "Station_ID"
                                Case clsProject.enumTableTypes.PCodes
                                    TypeField = "PCode"
                                Case clsProject.enumTableTypes.CCodes
                                    TypeField = "CCode"
                                Case clsProject.enumTableTypes.RCodes
                                    TypeField = "RCode"
                                Case clsProject.enumTableTypes.Branches
                                    TypeField = "Branch_ID"
                            End Select
                            Select Case TableType
                                Case clsProject.enumTableTypes.Stations,
                                        clsProject.enumTableTypes.PCodes,
                                        clsProject.enumTableTypes.CCodes,
                                        clsProject.enumTableTypes.RCodes
                                    ' Exports only the support rows used by the archived data. For
                                    ' PCodes, for example, this runs SELECT PCodes.* FROM <PCodes>
                                    ' PCodes WHERE PCodes.PCode IN (SELECT Dta.PCode FROM <active>
                                    ' Dta).
                                    StationQuery = $"SELECT Dta.{TypeField} FROM {ExportPrj.FullTableName(ActiveTable)} Dta"
                                    If Not Await ExportPrj.DB.ExportTableAsync(TableName2, Path.Combine(ExportPath.Path, $"{TableName2}.txt"),
                                                                               $"SELECT {TableName2}.* FROM {ExportPrj.FullTableName(TableName2)} {TableName2} WHERE {TableName2}.{TypeField} IN ({StationQuery})",
                                                                               prog, CancellationTokenSourceEx.Token, False) Then
                                        Return False
                                    End If
                                Case clsProject.enumTableTypes.Branches
                                    ' The active table carries no Branch_ID, so branches are
                                    ' reached through Stations. A branch is kept when a station
                                    ' sharing its Branch_ID appears in the archived data.
                                    StationQuery1 = $"SELECT Dta.Station_ID FROM {ExportPrj.FullTableName(ActiveTable)} Dta"
                                    If Not Await ExportPrj.DB.ExportTableAsync(TableName2, Path.Combine(ExportPath.Path, $"{TableName2}.txt"),
                                                                               $"SELECT {TableName2}.* FROM {ExportPrj.FullTableName(TableName2)} {TableName2}, {ExportPrj.FullTableName(clsProject.enumTableTypes.Stations)} Stations WHERE Stations.{TypeField}={TableName2}.{TypeField} AND Stations.Station_ID IN ({StationQuery1})",
                                                                               prog, CancellationTokenSourceEx.Token, False) Then
                                        Return False
                                    End If
                                Case clsProject.enumTableTypes.Tracking
                                    ' Keeps only the tracking rows whose Temp_DB_Name equals the
                                    ' archived table name. Single quotes are doubled so the name
                                    ' forms a valid SQL string literal.
                                    If Not Await ExportPrj.DB.ExportTableAsync(TableName2, Path.Combine(ExportPath.Path, $"{TableName2}.txt"),
                                                                               $"SELECT {TableName2}.* FROM {ExportPrj.FullTableName(TableName2)} {TableName2} WHERE Temp_DB_Name='{ActiveTable.Replace("'", "''")}'",
                                                                               prog, CancellationTokenSourceEx.Token, False) Then
                                        Return False
                                    End If
                                Case Else
                                    ' Every other support type in the range is exported in full,
                                    ' with an empty query.
                                    If Not Await ExportPrj.DB.ExportTableAsync(TableName2, Path.Combine(ExportPath.Path, $"{TableName2}.txt"), "",
                                                                               prog, CancellationTokenSourceEx.Token, False) Then
                                        Return False
                                    End If
                            End Select
                        Next
                    Case frmArchive.enumArchiveOption.Project
                        'get a list of the tables in the project
                        tablenames = Await (ExportPrj.GetTableListAllAsync)
                        ' A Do loop is used so that the GoTo below can still reach the shared
                        ' increment.
                        TablesToExport = tablenames.ToArray
                        i = 0
                        'Do a table dump for each table in the project
                        Do While i <= TablesToExport.Length - 1
                            ' The progress value is zero-based against a maximum of Length-1. With
                            ' 3 tables, the first report reads "table 1 of 3" with value 0 and
                            ' maximum 2.
                            prog.Report(New clsProgress($"Creating archive with table {i + 1:N0} of {TablesToExport.Length:N0};", i, TablesToExport.Length - 1, True))
                            ' The check is case-insensitive because of ToUpper; for example,
                            ' "temp_x" and "Data_2" are both skipped.
                            If TablesToExport(i).ToUpper.StartsWith("TEMP_") OrElse TablesToExport(i).ToUpper.StartsWith("DATA_") Then
                                'skip Access temp and data tables
                                GoTo Skip
                            End If
                            ' On failure, Nothing is reported to the progress sink before
                            ' returning, matching the normal end of this branch.
                            If Not Await ExportPrj.ExportTableAsync(TablesToExport(i), Path.Combine(ExportPath.Path, $"{TablesToExport(i)}.txt"), "",
                                                                    prog, CancellationTokenSourceEx.Token, False) Then
                                prog.Report(Nothing)
                                Return False
                            End If
Skip:
                            ' Reached both after an export and through Skip, so skipped tables
                            ' still advance the index.
                            i += 1
                        Loop

                        'export schema for views to SQL files (due to SQLite bug)
                        tablenames = Await ExportPrj.DB.GetTableViewListAsync
                        ' Walks every table and view name, but only names also found in the view
                        ' list, compared without regard to case, are handled. The view list is
                        ' fetched again on each pass.
                        For Each tablename In tablenames
                            If Not (Await ExportPrj.DB.GetViewListAsync).Contains(tablename, System.StringComparer.OrdinalIgnoreCase) Then Continue For
                            ' For each view, a .sql schema script is written next to its .txt data
                            ' dump, so the archive keeps both the definition and the rows.
                            ExportPrj.CreateTableScript(tablename, Path.Combine(ExportPath.Path, $"{tablename}.sql"))
                            If Not Await ExportPrj.ExportTableAsync(tablename, Path.Combine(ExportPath.Path, $"{tablename}.txt"), "",
                                                                    prog, CancellationTokenSourceEx.Token, False) Then
                                prog.Report(Nothing)
                                Return False
                            End If
                        Next
                        prog.Report(Nothing)
                    Case frmArchive.enumArchiveOption.Validated
                        'export all validated records
                        prog.Report(New clsProgress("Exporting validated records"))
                        ' Only rows flagged Validated are exported, with the boolean literal
                        ' formatted by the database layer. The output file is named after the
                        ' active table.
                        If Not Await ExportPrj.ExportTableAsync(ActiveTableName,
                                                                Path.Combine(ExportPath.Path, $"{ActiveTableName}.txt"),
                                                                $"SELECT * FROM {ExportPrj.FullTableName(ActiveTableName)} WHERE Validated={ExportPrj.DB.SQLLogical(True)}",
                                                                prog, CancellationTokenSourceEx.Token, False) Then
                            Return False
                        End If
                    Case frmArchive.enumArchiveOption.Validated_Selected
                        'export all validated that are selected
                        prog.Report(New clsProgress("Exporting validated records from selected records"))
                        ' Reads validated rows from the Selected table but names the output file
                        ' after the active table, like the Validated option.
                        If Not Await ExportPrj.ExportTableAsync(ActiveTableName,
                                                                Path.Combine(ExportPath.Path, $"{ActiveTableName}.txt"),
                                                                $"SELECT * FROM {ExportPrj.FullTableName(clsProject.enumTableTypes.Selected)} WHERE Validated={ExportPrj.DB.SQLLogical(True)}",
                                                                prog, CancellationTokenSourceEx.Token, False) Then
                            Return False
                        End If
                End Select

                'zip the archive
                prog.Report(New clsProgress($"Saving to zip file {temp}", False))
                ' Zips everything in the scratch folder into the chosen file before the Using
                ' block ends.
                Await ArchiveFolderContents(temp, ExportPath.Path, prog, CancellationTokenSourceEx.Token)

            End Using
            prog.Report(Nothing)

            ' The follow-up offers below apply only when the active table is a Working table. All
            ' other cases fall through to the summary message.
            If Option1 = frmArchive.enumArchiveOption.Table AndAlso ActiveTableType = clsProject.enumTableTypes.Working Then
                ' With table permissions, the whole table is dropped and its browser closed.
                ' Without them, only its rows are deleted and the view is refreshed.
                If ExportPrj.HasTablePermissions Then
                    If WarningMsg($"The Working table '{ActiveTableName.Replace("\", "\\")}' has been successfully archived to '{temp.Replace("\", "\\")}'; do you want to permanently delete the table from your database? Note that all records in the Tracking table which reference the table will NOT be removed.") = DialogResult.OK Then
                        ' Tracking records that reference the table are left in place, as the
                        ' prompt warns.
                        Await ExportPrj.DB.DropTableAsync(ActiveTableName)
                        ActiveBrowser.Close()
                    End If
                Else
                    If WarningMsg($"The Working table '{ActiveTableName.Replace("\", "\\")}' has been successfully archived to '{temp.Replace("\", "\\")}'; do you want to permanently delete all records in the table?") = DialogResult.OK Then
                        ' Clicking the refresh menu updates the view after the rows are deleted.
                        Await ExportPrj.DB.ExecuteNonQueryAsync($"DELETE FROM {ExportPrj.FullTableName(ActiveTableName)}", CancellationTokenSourceEx.Token)
                        mnuEditRefresh.PerformClick() 'manually refresh
                    End If
                End If
            ElseIf Option1 = frmArchive.enumArchiveOption.Validated AndAlso ActiveTableType = clsProject.enumTableTypes.Working Then
                If WarningMsg($"Validated records from the Working table '{ActiveTableName.Replace("\", "\\")}' have been successfully archived to '{temp.Replace("\", "\\")}'; do you want to permanently purge the validated records from the table?") = DialogResult.OK Then
                    Await ExportPrj.DB.ExecuteNonQueryAsync($"DELETE FROM {ExportPrj.FullTableName(ActiveTableName)} WHERE Validated={ExportPrj.DB.SQLLogical(True)}", CancellationTokenSourceEx.Token)
                    ' After the purge, the table's tracking record is given the new record count,
                    ' so it matches the remaining rows.
                    ExportPrj.UpdateTrackingRecord(ActiveTableName, ExportPrj.GetRecordCount(ActiveTableName, ""), False)
                    Await ActiveBrowser.FillGridAsync()
                End If
            ElseIf Option1 = frmArchive.enumArchiveOption.Validated_Selected AndAlso ActiveTableType = clsProject.enumTableTypes.Working Then
                If WarningMsg($"Validated records selected from the Working table '{ActiveTableName.Replace("\", "\\")}' have been successfully archived to '{temp.Replace("\", "\\")}'; do you want to permanently purge the validated records from the table?") = DialogResult.OK Then
                    ' Deletes only rows that are both validated and present in the selected data,
                    ' matched by RecID. The rest of the Working table is untouched.
                    Await ExportPrj.DB.ExecuteNonQueryAsync(
                        $"DELETE FROM {ExportPrj.FullTableName(ActiveTableName)} WHERE Validated={ExportPrj.DB.SQLLogical(True)} AND RecID IN (SELECT RecID FROM {clsProject.SelectedData})")
                    ExportPrj.UpdateTrackingRecord(ActiveTableName, ExportPrj.GetRecordCount(ActiveTableName, ""), False)
                    Await ActiveBrowser.FillGridAsync()
                End If
            Else
                ' The duration is shown in minutes, for example 90 elapsed seconds gives 1.50.
                ' Backslashes in the path are doubled before it is placed in the message.
                WarningMsg($"The requested archive has been saved to {temp.Replace("\", "\\")}; it took {ts.Elapsed.TotalSeconds / 60:N2} minutes.",
                           , , , "Backup to Archive")
            End If
            ' True signals that the archive was saved, whether or not the user accepted the
            ' follow-up delete or purge.
            Return True
        End Using
    End Function
End Class
