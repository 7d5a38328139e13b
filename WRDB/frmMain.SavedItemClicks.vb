' Handles clicks on menu items for saved Python scripts, reports, exports, imports and selections,
' each identified by the item's caption. Python maps, Python reports and imports all go through
' SavedPyClicked. It finds the script in the private folder first and the shared folder second,
' writes a control file, then runs the script. An import script must leave behind a .txt data file
' and a .md file that names the target table. SQL reports and exports use the same
' private-then-shared lookup in SavedReportClicked.
Imports System.IO
Imports System.IO.Path
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports WRDB.Data
Imports WRDB.Data.clsProject
Imports WRDB.Download

Partial Public Class frmMain
    Inherits Form

    Private Async Function SavedPyClicked(ScriptName As String, savedDir As clsAIAssistant.enumAIType) As Task(Of Boolean)
        ' Menu captions double an ampersand so it shows literally, so this undoes that to get the
        ' file name: "Flow && Temp" becomes "Flow & Temp".
        ScriptName = ScriptName.Replace("&&", "&")
        ' Pass 1 picks the private folder and pass 2 the shared one, so a private script shadows a
        ' shared script with the same name.
        For i = 1 To 2
            Dim Script As String = Path.Combine(Choose(i, Project.PrivateDir(savedDir), Project.SharedDir(savedDir)), Path.ChangeExtension(ScriptName, "py"))
            If File.Exists(Script) Then
                If savedDir = clsAIAssistant.enumAIType.Import Then
                    ' Import scripts build their control file from the active table, while the
                    ' other types use the current data selection.
                    Call New clsAIAssistant(savedDir, Project, ActiveTableName(), Script).SaveControlFile(Project, ActiveTableName())
                    Await Me.PythonRunScript(Script, False, prog)
                    Dim SavedFile As String = ChangeExtension(Script, "txt")
                    If Not File.Exists(SavedFile) Then
                        WarningMsg("Unable to find the expected import file: " & SavedFile)
                        Return False
                    End If
                    Dim Markdown As String = ChangeExtension(Script, "md")
                    If Not File.Exists(Markdown) Then
                        WarningMsg("Unable to find the expected markdown file: " & Markdown)
                        Return False
                    End If
                    Dim tblName As String = clsAIAssistant.ExtractTableNameFromMarkdown(File.ReadAllText(Markdown))
                    ' The count leaves out two of the pieces from the split. A file with a header,
                    ' three records and a final newline splits into five pieces, which gives 3.
                    Dim lineCount As Integer = File.ReadAllText(SavedFile).Split({Environment.NewLine}, StringSplitOptions.None).Count - 2
                    ' The import's result decides both the message shown and the value returned.
                    If Await Project.ImportTableAsync(tblName, SavedFile, True, True, MainForm.prog, Threading.CancellationToken.None) Then
                        WarningMsg($"A total of {lineCount:N0} records were acquired and imported to {tblName}.")
                        Return True
                    Else
                        WarningMsg($"A total of {lineCount:N0} records were available in {SavedFile} but an error occurred during import.")
                        Return False
                    End If
                Else
                    Call New clsAIAssistant(savedDir, Project, WRDB.Data.clsProject.SelectedData, Script).SaveControlFile(Project, WRDB.Data.clsProject.SelectedData)
                    Await Me.PythonRunScript(Script, True, prog)
                End If
                ' Non-import scripts count as successful as soon as the file is found and run.
                Return True
            End If
        Next
        WarningMsg($"Could not find either private or shared Python file: {ScriptName}")
        Return False
    End Function

    Private Async Sub SavedMapClicked(sender As Object, e As EventArgs)
        ' If the user does not confirm the current selection, nothing runs.
        If Await MainForm.ConfirmSelectionAsync() Then
            Dim MapName As String = CType(sender, ToolStripMenuItem).Text
            Await SavedPyClicked(MapName, clsAIAssistant.enumAIType.PythonMap)
        End If
    End Sub

    Private Async Sub SavedPyReportClicked(sender As Object, e As EventArgs)
        If Await MainForm.ConfirmSelectionAsync() Then
            Dim ReportName As String = CType(sender, ToolStripMenuItem).Text
            Await SavedPyClicked(ReportName, clsAIAssistant.enumAIType.PythonReport)
        End If
    End Sub

    Private Async Sub SavedRBReportClicked(sender As Object, e As EventArgs)
        Dim ReportName As String = CType(sender, ToolStripItem).Text
        Await ShowRBReport(ReportName)
    End Sub

    Private Async Sub SavedReportClicked(sender As Object, e As EventArgs)
        Dim MenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' One handler serves both the export menu and the SQL report menu. The parent item chooses
        ' the folder type and the extension, .exp or .rpt.
        Dim isExport As Boolean = MenuItem.OwnerItem Is Me.mnuExportSaved
        Dim ReportName As String = MenuItem.Text
        For i = 1 To 2
            Dim ReportFile As String = Path.Combine(Choose(i, Project.PrivateDir(IIf(isExport, clsAIAssistant.enumAIType.Export, clsAIAssistant.enumAIType.SQLReport)), Project.SharedDir(IIf(isExport, clsAIAssistant.enumAIType.Export, clsAIAssistant.enumAIType.SQLReport))), Path.ChangeExtension(ReportName, IIf(isExport, ".exp", ".rpt")))
            If My.Computer.FileSystem.FileExists(ReportFile) Then
                Dim ReportText As String = My.Computer.FileSystem.ReadAllText(ReportFile)
                If isExport Then
                    Await ExportFileAsync(Path.GetFileNameWithoutExtension(ReportFile), Me.prog, False, False, "", ReportText)
                Else
                    Await ShowSavedReport(ReportName)
                End If
                ' Stopping at the first match keeps a shared copy from running as well. If neither
                ' file exists, the click does nothing and shows no message.
                Exit For
            End If
        Next
    End Sub

    Private Async Sub SavedImportClicked(sender As Object, e As EventArgs)
        Dim ImportName As String = CType(sender, ToolStripMenuItem).Text
        Await SavedPyClicked(ImportName, clsAIAssistant.enumAIType.Import)
    End Sub

    Private Async Sub SavedSelectClicked(sender As Object, e As EventArgs)
        ' The saved selection is looked up by the menu caption.
        Await SelectSavedAsync(CType(sender, ToolStripMenuItem).Text, Me.prog)
    End Sub

End Class
