' Implements the main form's Edit-menu actions: appending working tables from another project into
' the active table, backing it up to a text file, opening the change-records dialog, copying
' selected data to the clipboard, and showing a record count. Most of the handlers build a
' CancellationTokenSourceEx from the form's Cancellation and pass its token, along with the shared
' prog reporter, to the Project's async calls. Several also work on the form's ActiveTableName and
' ActiveBrowser.
Imports System.Data.Common
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO
Imports WRDB.Controls.modControls
Imports WRDB.Data
Imports WRDB.Data.clsProject
Imports WRDB.Data.modSettings
Imports WRDB.Data.modCommon
Imports WRDB.Gis.modMapping
Imports WRDB.Graph.clsZedGraph
Imports WRDB.Reports
Imports WRDB.Webmap.modWebmap

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Asks for a source project and then its working tables, and appends each chosen table into
    ''' the active table. Returns False only when the schema check fails, the provider is
    ''' unavailable or the schemas differ; cancelling either dialog still returns True.
    ''' </summary>
    Private Async Function EditAppend() As Task(Of Boolean)
        Dim cts As New Data.CancellationTokenSourceEx(Cancellation)

        Using cts
            If Await CheckDataTableSchemaAsync(ActiveTableName, prog) = False Then Return False

            Dim SelectFolderForm As New frmProject()

            With SelectFolderForm
                .Text = "Select Source Project"

                .btnWorkspace.Visible = False
                .btnCreate.Visible = False
                .btnDelete.Visible = False
                .btnEdit.Visible = False
                .btnRename.Visible = False
                .lnkSharedProject.Visible = False

                .btnOpen.Text = "&Select"

                If .ShowDialogEx(Me) = DialogResult.OK Then
                    ' An OK result is taken to mean one project row is selected.
                    Dim SourceProjectName As String = .lvwProjects.SelectedItems(0).Text

                    ' These early exits dispose the dialog themselves because they skip the shared
                    ' Dispose at the end of the With block.
                    If Not MainWRDB.DataProviderAvailable(SourceProjectName) Then .Dispose() : Return False

                    Using SourceProject As New clsProject(SourceProjectName, False)
                        If Not IsSameSchema(Project, SourceProject) Then .Dispose() : Return False

                        Dim SelectTableForm As New frmOpen(SourceProject, False, prog, "", enumTableTypes.Working)

                        SelectTableForm.btnJournal.Visible = True

                        If SelectTableForm.ShowDialogEx(Me) = DialogResult.OK Then
                            ' Menus stay disabled across the whole copy loop and are re-enabled
                            ' after the dialogs close.
                            EnableMenus(False)

                            For Each TableName As String In SelectTableForm.SelectedTables
                                ' The owner argument is an empty string when the browser shows
                                ' every owner's records, and otherwise the current user name.
                                Await Project.CopyWorkingTableAsync(ActiveTableName, TableName, SourceProject, True, False, False, IIf(ActiveBrowser.ShowAllOwnerRecords, "", ApplicationSettings.UserName), prog, cts.Token)

                                ' The journal logs the full record count of the source table, read
                                ' with an empty filter after the copy.
                                frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Append, SourceProject.GetRecordCount(TableName, ""), "", "Appended from: " & TableName, "", Nothing, False)
                            Next

                            If ActiveBrowser IsNot Nothing Then
                                ' The grid is refilled before the selected-records browser is
                                ' closed, so the appended rows appear in it.
                                Await ActiveBrowser.FillGridAsync()
                            End If

                            If ActiveBrowser IsNot Nothing Then
                                ActiveBrowser.CloseSelectedRecordsBrowser()
                            End If

                            ApplicationSettings.ResetEditTime()
                        End If

                        SelectTableForm.Dispose()
                        SelectTableForm = Nothing
                    End Using

                End If

                .Dispose()
            End With

            EnableMenus(True)

            SelectFolderForm = Nothing
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Exports the active table to "&lt;table&gt;.txt" under TempPathRoot. The Archive journal
    ''' entry and the five-unit status message are written only when the export reports success, but
    ''' the method still returns True when it does not.
    ''' </summary>
    Friend Async Function EditBackup() As Task(Of Boolean)
        Dim cts As New Data.CancellationTokenSourceEx(Cancellation)

        Using cts
            If Await Project.ExportTableAsync(ActiveTableName, Path.Combine(clsProject.TempPathRoot, $"{ActiveTableName}.txt"), "", prog, cts.Token, False) Then
                frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Archive, ActiveBrowser.MyRecordCount, "", "", "", Nothing, False)

                WriteStatus($"Backup of {ActiveTableName} was successfully made.", 5)
            End If
        End Using

        Return True
    End Function

    Private Async Function EditChange() As Task(Of Boolean)
        ' Unlike the other handlers, no cancellation source is created here; the dialog does the
        ' work. The result is True whatever the dialog returns.
        If Await CheckTableSchema(ActiveTableName, prog) = False Then Return False

        ShowAllRecordsWarning()

        Dim ChangeRecordsForm As New frmChangeRecords(ActiveTableName, frmChangeRecords.enumChangeDelete.Change, prog)

        ChangeRecordsForm.ShowDialogEx(Me)

        ChangeRecordsForm.Dispose()

        Return True
    End Function

    Private Async Function EditCopy() As Task(Of Boolean)
        Dim cts As New Data.CancellationTokenSourceEx(Cancellation)

        Using cts
            ' The temp file is created before the confirmation so that every path through the
            ' method deletes it.
            Dim OutputFileName As String = CreateTempFile("Clipboard", ".txt")

            If Await ConfirmSelectionAsync() Then
                ' The Selected-type table is exported in full. The file is then read back as UTF-8
                ' into clipboard text, and True is returned only after that succeeds.
                If Await Project.ExportTableAsync(SelectedData, OutputFileName, $"SELECT * FROM {Project.FullTableName(enumTableTypes.Selected)}", prog, cts.Token, True) Then
                    Clipboard.Clear()

                    Using SR As New StreamReader(OutputFileName, Encoding.UTF8)
                        Clipboard.SetText(SR.ReadToEnd())
                    End Using

                    DeleteFileIfExists(OutputFileName)

                    Return True
                End If
            End If

            DeleteFileIfExists(OutputFileName)
        End Using

        Return False
    End Function

    Friend Async Function EditCountRecords(ByVal TableName As String, ByVal prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        Dim cts As New Data.CancellationTokenSourceEx(Cancellation)

        Using cts
            prog.Report(New clsProgress("Please wait, getting record count...", False))

            ' -1 marks "no count obtained". It stays -1 if no open browser holds a Selected table,
            ' and that value is still passed to UpdateTrackingRecord.
            Dim RecordCount As Integer = -1

            ' For the selected-data table, the count comes from the first open browser whose table
            ' type is Selected; any other name uses ActiveBrowser.
            If TableName = SelectedData Then
                For Each kvp In WRDBForms
                    If TypeOf kvp.Value Is frmBrowser Then
                        Dim Browser As frmBrowser = kvp.Value

                        If Browser.TableType = enumTableTypes.Selected Then
                            RecordCount = Await Browser.GetRecordCountAsync()
                            Exit For
                        End If
                    End If
                Next
            Else
                RecordCount = Await ActiveBrowser.GetRecordCountAsync()
            End If

            Project.UpdateTrackingRecord(TableName, RecordCount, False, Integer.MinValue)

            ' Reporting Nothing clears the progress display before any message box appears.
            prog.Report(Nothing)

            If RecordCount = -1 Then
                WarningMsg("The database timed out while trying to determine the total number of records in the current table; you can increase the command timeout setting in your project preferences.", "", Nothing, False, "WRDB Warning")
            Else
                Dim ExtraText As String = ""

                ' The wording follows the project's table type for TableName. N0 formats 12345 as
                ' "12,345", and ExtraText is appended as the empty string.
                If Project.GetTableType(TableName) = enumTableTypes.Selected Then
                    MessageBox.Show($"The previous query selected a total of {RecordCount:N0} record(s).{ExtraText}".ToFmt(), "Display Record Count", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show($"The current browser's table ({TableName}) contains a total of {RecordCount:N0} record(s).{ExtraText}".ToFmt(), "Display Record Count", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End Using

        Return True
    End Function

End Class
