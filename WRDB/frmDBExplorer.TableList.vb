' Drives the table-list side of the database explorer form: it fills the list from the project
' database, filtered by the type chosen in cboTableType, and turns the toolbar buttons and their
' matching menu items on or off from the current selection and permissions. Selection and mouse
' events route through EnableButtons, so every change to the list re-evaluates which commands
' apply. Long-running work brackets itself with TaskStart and TaskEnd, and both exception handlers
' call TaskEnd first so a failed task does not leave the form busy. The form also saves its
' settings on close, edits the command timeout, browses provider schema collections, and zips
' exported tables into an archive.
Imports WRDB.Data
Imports WRDB.Controls
Imports System.ComponentModel
Imports System.IO
Imports Oracle.ManagedDataAccess.Client

Partial Public Class frmDBExplorer
    Inherits System.Windows.Forms.Form

#Disable Warning BC42105, BC42106, BC42107
#Enable Warning BC42105, BC42106, BC42107

    ''' <summary>
    ''' Handler for exceptions that reach the application domain unhandled. Database, Win32, timeout
    ''' and Oracle exceptions get a SQL-specific message, split by searching the lowercased message
    ''' text for timeout wording. Memory exhaustion and cancellation get warnings, and anything else
    ''' goes to the general error dialog.
    ''' </summary>
    Private Sub DomainExceptionHandler(
                                sender As Object,
                                t As UnhandledExceptionEventArgs
             )
        ' Ending the task before showing any message re-enables the form and clears the progress
        ' display, even though the task did not finish.
        TaskEnd()
        MainForm.WriteProgress()
        If TypeOf (t.ExceptionObject) Is DbSqlException OrElse
            TypeOf (t.ExceptionObject) Is System.ComponentModel.Win32Exception OrElse
            TypeOf (t.ExceptionObject) Is TimeoutException OrElse
            TypeOf (t.ExceptionObject) Is OracleException Then
            Dim msg = t.ExceptionObject.Message.ToLower
            If msg.Contains("timeout") OrElse msg.Contains("timed out") OrElse msg.Contains("ora-01013") Then
                modCommon.WarningMsg("The SQL query could not be executed due to a database timeout error. " &
                                     "Consider selecting less data or increasing the timeout setting under Project Preferences.")
            Else
                frmError.ErrorMsg("The SQL query could not be executed due an error. " &
                                    "Please reenter your selection criteria. Note that saved queries " &
                                    "may not be compatible if created using a different data provider.\n\n",
                                    t.ExceptionObject)
            End If
            ' Returning here keeps database errors from also reaching the generic branches below.
            Exit Sub
        Else
            If TypeOf (t.ExceptionObject) Is OutOfMemoryException Then
                modCommon.WarningMsg("Available system memory is insufficient to complete this operation. " &
                                     "Please reduce the number of records selected and try again.", ,
                                     t.ExceptionObject)
            ElseIf TypeOf (t.ExceptionObject) Is OperationCanceledException Then
                modCommon.WarningMsg("Background task was successfully cancelled.")
            Else
                frmError.ErrorMsg(, t.ExceptionObject)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the Enabled state of each toolbar button and its context-menu twin from the
    ''' number of selected items, the list type and project permissions. Each button and menu pair
    ''' must be updated together or the toolbar and context menu will disagree.
    ''' </summary>
    Private Sub EnableButtons()
        ' Singular is never changed from True, so Copy From depends only on table permissions and
        ' not on what is selected.
        Dim Singular As Boolean = True

        With lstTables.SelectedItems
            ' Views support only inspection, export, rename and delete. Every command that changes
            ' data or table structure is switched off here.
            If cboTableType.Text.Contains("View") Then
                btnCopy.Enabled = False
                mnuCopy.Enabled = False
                btnCopyFrom.Enabled = False
                mnuCopyFrom.Enabled = False
                ' Deleting and renaming views depends on view permissions, while tables below
                ' depend on table permissions.
                btnDelete.Enabled = .Count >= 1 And Project.HasViewPermissions()
                mnuDelete.Enabled = .Count >= 1 And Project.HasViewPermissions()
                btnDeleteRecords.Enabled = False
                mnuDeleteRecords.Enabled = False
                btnChange.Enabled = False
                mnuChange.Enabled = False
                btnDeleteDups.Enabled = False
                mnuDeleteDups.Enabled = False
                btnDisplayDups.Enabled = False
                mnuDisplayDups.Enabled = False
                btnCompare.Enabled = False
                mnuCompare.Enabled = False
                btnInfo.Enabled = (.Count = 1)
                mnuInfo.Enabled = (.Count = 1)
                btnRename.Enabled = .Count = 1 And Project.HasViewPermissions()
                mnuRename.Enabled = .Count = 1 And Project.HasViewPermissions()
                btnView.Enabled = .Count = 1
                mnuView.Enabled = .Count = 1
                btnSchema.Enabled = False
                mnuSchema.Enabled = False
                btnImport.Enabled = False
                mnuImport.Enabled = False
                btnExport.Enabled = .Count >= 1
                mnuExport.Enabled = .Count >= 1
                btnArchive.Enabled = False
                mnuArchive.Enabled = False
                btnIndices.Enabled = .Count = 1
                mnuIndices.Enabled = .Count = 1
                btnToggleType.Visible = True
                btnToggleType.Enabled = False
            Else
                ' Table mode: most single-table commands need exactly one selection, while Copy,
                ' Delete, Schema, Export and Archive accept several.
                btnCopy.Enabled = .Count >= 1 And Project.HasTablePermissions()
                mnuCopy.Enabled = .Count = 1 And Project.HasTablePermissions()
                btnCopyFrom.Enabled = Singular And Project.HasTablePermissions()
                mnuCopyFrom.Enabled = Singular And Project.HasTablePermissions()
                btnDelete.Enabled = .Count >= 1 And Project.HasTablePermissions()
                mnuDelete.Enabled = .Count >= 1 And Project.HasTablePermissions()
                btnDeleteRecords.Enabled = .Count = 1
                mnuDeleteRecords.Enabled = .Count = 1
                btnChange.Enabled = .Count = 1
                mnuChange.Enabled = .Count = 1
                btnDeleteDups.Enabled = .Count = 1
                mnuDeleteDups.Enabled = .Count = 1
                btnDisplayDups.Enabled = .Count = 1
                mnuDisplayDups.Enabled = .Count = 1
                ' Compare needs exactly two selected tables, and only when the list shows Working
                ' or Master tables. For example, two selected Support tables leave Compare
                ' disabled.
                btnCompare.Enabled = .Count = 2 And (cboTableType.Text.Contains("Working") Or cboTableType.Text.Contains("Master"))
                mnuCompare.Enabled = .Count = 2 And (cboTableType.Text.Contains("Working") Or cboTableType.Text.Contains("Master"))
                btnInfo.Enabled = .Count = 1
                mnuInfo.Enabled = .Count = 1
                ' Support tables cannot be renamed from here, whatever the permissions.
                btnRename.Enabled = (.Count = 1 And Not cboTableType.Text.Contains("Support") And Project.HasTablePermissions())
                mnuRename.Enabled = (.Count = 1 And Not cboTableType.Text.Contains("Support") And Project.HasTablePermissions())
                btnView.Enabled = .Count = 1
                mnuView.Enabled = .Count = 1
                btnSchema.Enabled = .Count >= 1 And Project.HasTablePermissions()
                mnuSchema.Enabled = .Count >= 1 And Project.HasTablePermissions()
                btnImport.Enabled = .Count = 1
                mnuImport.Enabled = .Count = 1
                btnExport.Enabled = .Count >= 1
                mnuExport.Enabled = .Count >= 1
                btnArchive.Enabled = (.Count >= 1)
                mnuArchive.Enabled = (.Count >= 1)
                btnIndices.Enabled = .Count = 1
                mnuIndices.Enabled = .Count = 1
                btnToggleType.Visible = True
                ' Toggle type applies only while one of the first two entries of the type list is
                ' chosen and at least one table is selected.
                btnToggleType.Enabled = (cboTableType.SelectedIndex <= 1) AndAlso (.Count >= 1)
            End If
        End With  'lsttables.selecteditems
    End Sub

    ''' <summary>
    ''' Recursively sets Enabled on every descendant of Parent. The progress link and Close button
    ''' are skipped so the user can still cancel or close during a task.
    ''' </summary>
    Private Sub EnableCntls(
                    Parent As Control,
                    Enable As Boolean
             )
        For Each Child As Control In Parent.Controls
            ' Continue For also skips the recursion, so children of these two controls keep their
            ' current state.
            If Child Is lnkProgress Or Child Is btnClose Then Continue For
            Child.Enabled = Enable
            EnableCntls(Child, Enable) 'recursive call
        Next
    End Sub

    ''' <summary>
    ''' Same handling as DomainExceptionHandler, but for UI-thread exceptions, whose exception
    ''' arrives as t.Exception rather than ExceptionObject.
    ''' </summary>
    Private Sub ExceptionHandler(
                        sender As Object,
                        t As System.Threading.ThreadExceptionEventArgs
             )
        ' TaskEnd comes first so the form is usable again before any dialog appears.
        Me.TaskEnd()
        MainForm.WriteProgress()
        If TypeOf (t.Exception) Is DbSqlException OrElse
            TypeOf (t.Exception) Is System.ComponentModel.Win32Exception OrElse
            TypeOf (t.Exception) Is TimeoutException OrElse
            TypeOf (t.Exception) Is OracleException Then
            Dim msg = t.Exception.Message.ToLower
            If msg.Contains("timeout") OrElse msg.Contains("timed out") OrElse msg.Contains("ora-01013") Then
                modCommon.WarningMsg("The SQL query could not be executed due to a database timeout error. " &
                                     "Consider selecting less data or increasing the timeout setting under Project Preferences.")
            Else
                frmError.ErrorMsg("The SQL query could not be executed due an error. " &
                                    "Please reenter your selection criteria. Note that saved queries " &
                                    "may not be compatible if created using a different data provider.\n\n",
                                    t.Exception)
            End If
            Exit Sub
        Else
            If TypeOf (t.Exception) Is OutOfMemoryException Then
                modCommon.WarningMsg("Available system memory is insufficient to complete this operation. " &
                                     "Please reduce the number of records selected and try again.", ,
                                     t.Exception)
            ElseIf TypeOf (t.Exception) Is OperationCanceledException Then
                modCommon.WarningMsg("Background task was successfully cancelled.")
            Else
                frmError.ErrorMsg(, t.Exception)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lstTables from the database according to the chosen list type, and relabels Rename
    ''' and Delete for views or tables.
    ''' </summary>
    Private Sub FillTableList()
        Dim TableName As String, TableType As clsProject.enumTableTypes

        ' TaskStart shows progress while the list is read. TaskEnd at the end must always follow
        ' it.
        Me.TaskStart("Getting table list")
        ' The list is cleared first, so the selection is empty when the buttons are recomputed
        ' below.
        lstTables.Items.Clear()
        ' Views come from a separate list and are not filtered by table type.
        If cboTableType.Text.Contains("Views") Then
            btnRename.Text = "     &Rename View..."
            btnDelete.Text = "    &Delete Views"
            For Each TableName In Project.DB.GetViewList
                lstTables.Items.Add(TableName)
            Next
        Else
            btnRename.Text = "     &Rename Table..."
            btnDelete.Text = "    &Delete Tables"
            ' Each table name is classified through the project before the type filter is applied.
            For Each TableName In Project.DB.GetTableList()
                'add to list according to selected list type
                TableType = Project.GetTableType(TableName)
                ' A table is listed when the type list starts with "All" or the table's type
                ' matches the chosen prefix. Support covers every enum value from Stations
                ' through Tracking, so this depends on the enum's ordering.
                If Not cboTableType.Text.StartsWith("All") AndAlso
                            Not (cboTableType.Text.StartsWith("Working") AndAlso TableType = clsProject.enumTableTypes.Working) AndAlso
                            Not (cboTableType.Text.StartsWith("Master") AndAlso TableType = clsProject.enumTableTypes.Master) AndAlso
                            Not (cboTableType.Text.StartsWith("Support") AndAlso TableType >= clsProject.enumTableTypes.Stations And TableType <= clsProject.enumTableTypes.Tracking) AndAlso
                            Not (cboTableType.Text.StartsWith("Temporary") AndAlso TableType = clsProject.enumTableTypes.Selected) AndAlso
                            Not (cboTableType.Text.StartsWith("Non-WRDB") AndAlso TableType = clsProject.enumTableTypes.Othr_) Then
                    ' A table matching none of the allowed type prefixes is left out of the list.
                    Continue For
                Else
                    lstTables.Items.Add(TableName)
                End If  'cbotabletype 
            Next  'tablename 
        End If
        ' These defaults are then overridden by EnableButtons. With nothing selected, most
        ' commands stay disabled.
        btnCopy.Enabled = False
        btnCopyFrom.Enabled = True
        btnDelete.Enabled = False
        btnChange.Enabled = False
        btnRename.Enabled = False
        btnView.Enabled = False
        EnableButtons()
        TaskEnd()
        ' DoEvents lets the refreshed list paint before control returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Converts wildcard characters in the part of a filter that starts at the first LIKE into SQL
    ''' LIKE wildcards. Text before LIKE is returned unchanged, and a string with no LIKE is
    ''' returned as is. Example: "Name like 'A?C*'" finds LIKE at index 5, and the tail becomes
    ''' "like 'A_C%'".
    ''' </summary>
    Private Function fixLikeWildcards(ByVal s As String) As String
        ' The search is on an uppercased copy, so any letter case of LIKE is found. The position
        ' is then used on the original string.
        Dim pos As Integer = s.ToUpper().IndexOf("LIKE")       'check if it is filter string
        If pos <> -1 Then
            Dim filter As String = s.Substring(pos)     'from LIKE to end
            filter = filter.Replace("*", "%")
            filter = filter.Replace("@", "_")
            filter = filter.Replace("?", "_")
            ' This runs after * has become %, so a ".*" sequence is restored rather than left as
            ' ".%". Example: "'a.*b*'" becomes "'a.%b%'", then "'a.*b%'".
            filter = filter.Replace(".%", ".*")
            Return s.Substring(0, pos) & filter
        Else
            Return s
        End If
    End Function

    ''' <summary>
    ''' Saves the window position, the last SQL text and the timeout used in this session. It then
    ''' puts the project's command timeout back to PriorTimeout, so a longer timeout chosen here
    ''' does not stay on the shared database object.
    ''' </summary>
    Private Sub frmDBExplorer_FormClosed(
                            sender As Object,
                            e As FormClosedEventArgs
                ) Handles Me.FormClosed
        SaveWindowPos("WRDB6", Me)
        SaveSetting("WRDB6", "DBExplorer", "LastSQL", Me.txtSQL.Text)
        SaveSetting("WRDB6", "DBExplorer", "Timeout", Project.DB.CommandTimeout)
        Project.DB.CommandTimeout = Me.PriorTimeout
        ' Unhooking the domain handler stops a closed form from receiving later unhandled
        ' exceptions.
        RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf DomainExceptionHandler
    End Sub    'frmDBExplorer.FormClosed

    Private Sub frmDBExplorer_FormClosing(
                            sender As Object,
                            e As FormClosingEventArgs
                ) Handles Me.FormClosing
        ' Closing is refused while the form's cancellation object reports that running work cannot
        ' yet be abandoned.
        e.Cancel = Not Cancellation.IsOKtoCancel
    End Sub

    ''' <summary>
    ''' Cancels all background work tied to the form and releases the busy state at once.
    ''' </summary>
    Private Sub lnkProgress_LinkClicked(
                            sender As Object,
                            e As LinkLabelLinkClickedEventArgs
                ) Handles lnkProgress.LinkClicked
        Cancellation.CancelAll()
        TaskEnd()
    End Sub

    ''' <summary>
    ''' Prompts for a new command timeout in seconds, prefilled with the current value.
    ''' </summary>
    Private Sub lnkTimeout_LinkClicked(
                            sender As Object,
                            e As LinkLabelLinkClickedEventArgs
                ) Handles lnkTimeout.LinkClicked
        Dim NewTimeout As String =
                    InputBox(Prompt:="To allow longer execution times for these commands, enter new command timeout value in seconds:",
                             Title:="Command Timeout",
                             DefaultResponse:=Project.DB.CommandTimeout)
        ' Val returns 0 for empty or non-numeric text, and InputBox returns an empty string on
        ' Cancel. In those cases the timeout stays as it was. Example: "120" sets 120 seconds,
        ' while "abc" changes nothing.
        If Val(NewTimeout) > 0 Then Project.DB.CommandTimeout = Val(NewTimeout)
        Me.SetTimeoutTooltip()
    End Sub

    ''' <summary>
    ''' Shows the chosen schema collection of the current connection in dgSchemaTable.
    ''' </summary>
    Private Sub lstSchemaCollection_SelectedIndexChanged(
                            sender As Object,
                            e As EventArgs
                ) Handles lstSchemaCollection.SelectedIndexChanged
        Me.TaskStart("Refreshing grid...")
        If lstSchemaCollection.SelectedIndex <> -1 Then
            Using conn = Project.DB.CreateConnection
                conn.Open()
                With dgSchemaTable
                    Try
                        ' The first attempt passes the uppercased database name as the first
                        ' restriction value. Providers that reject that restriction throw, and the
                        ' catch then fetches the whole collection unrestricted.
                        .DataSource = conn.GetSchema(lstSchemaCollection.SelectedItem.ToString(), {Project.DB.DatabaseName.ToUpper()})
                    Catch ex As Exception
                        ' GetSchema returns a filled DataTable, so the grid keeps its data after
                        ' the Using block disposes the connection.
                        .DataSource = conn.GetSchema(lstSchemaCollection.SelectedItem.ToString())
                    End Try
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                    .AllowUserToResizeRows = False
                    .AutoSize = True
                End With
            End Using
        End If
        Me.TaskEnd()
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on MouseDown, so the right-clicked row is selected before the
    ''' context menu opens.
    ''' </summary>
    Private Sub lstTables_MouseClick(
                            sender As Object,
                            e As MouseEventArgs
                ) Handles lstTables.MouseDown
        If e.Button = MouseButtons.Right Then
            With lstTables
                ' With zero or one item selected, a right-click selects only the item under the
                ' pointer. With several selected, the multi-selection is kept so the menu acts on
                ' all of them. IndexFromPoint returns -1 off any item, which leaves nothing
                ' selected.
                If .SelectedItems.Count <= 1 Then
                    .ClearSelected()
                    .SelectedIndex = .IndexFromPoint(e.X, e.Y)
                End If
                ContextMenuStrip1.Show(lstTables, e.X, e.Y)
            End With
        End If
    End Sub

    Private Sub lstTables_MouseDoubleClick(
                            sender As Object,
                            e As MouseEventArgs
                ) Handles lstTables.MouseDoubleClick
        ' A double-click acts like the View button, which also respects that button's enabled
        ' state.
        btnView.PerformClick()
    End Sub

    Private Sub lstTables_SelectedIndexChanged(
                            sender As Object,
                            e As EventArgs
                ) Handles lstTables.SelectedIndexChanged
        ' Any change in selection re-evaluates the button and menu states.
        EnableButtons()
    End Sub

    Private Sub mnuCopySchemaSelectAll_Click(
                            sender As Object,
                            e As EventArgs
                ) Handles mnuCopySchemaSelectAll.Click
        Me.dgSchemaTable.SelectAll()
    End Sub

    Private Sub mnuCopySchemaTable_Click(
              sender As Object,
              e As EventArgs
  ) Handles mnuCopySchemaTable.Click
        With Me.dgSchemaTable
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            ' Copies whatever cells are selected in the schema grid. The copy mode set just before
            ' makes the column headers always part of the clipboard text.
            Clipboard.SetDataObject(.GetClipboardContent())
        End With
    End Sub

    ''' <summary>
    ''' Rewrites the timeout link's tooltip with the current timeout. Any earlier "(now …)" suffix
    ''' is removed by cutting at the first "(". Example: "Change timeout (now 30s)" becomes "Change
    ''' timeout (now 120s)" after the timeout is set to 120.
    ''' </summary>
    Private Sub SetTimeoutTooltip()
        Dim tip = ToolTip1.GetToolTip(lnkTimeout)
        ToolTip1.SetToolTip(lnkTimeout, tip.Split("(")(0).Trim & String.Format(" (now {0:N0}s)", Project.DB.CommandTimeout))
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(
                            sender As Object,
                            e As EventArgs
                ) Handles TabControl1.SelectedIndexChanged
        ' Chooses the form's default Enter-key button per tab: View on the first tab, Execute on
        ' the second, none on the third.
        Select Case TabControl1.SelectedIndex
            Case 0
                Me.AcceptButton = btnView
            Case 1
                Me.AcceptButton = btnExecute
            Case 2
                Me.AcceptButton = Nothing
        End Select
    End Sub

    Private Sub txtSQL_KeyUp(
                            sender As Object,
                            e As KeyEventArgs
                ) Handles txtSQL.KeyUp
        ' Ctrl+A selects all SQL text. The check runs on KeyUp, after the key combination is
        ' complete.
        If e.Control AndAlso e.KeyCode = Keys.A Then
            Me.txtSQL.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Passes progress text into TaskStart so background tasks can update the form's status.
    ''' </summary>
    Private Sub WriteProgress(prog As clsProgress)
        Me.TaskStart(prog.Text)
    End Sub

    ''' <summary>
    ''' Exports each selected table to a text file in a temporary folder, then either adds those
    ''' files to an existing zip or builds a new one. The user chooses the archive file and decides
    ''' whether to overwrite or append.
    ''' </summary>
    Private Async Sub btnArchive_Click(
                            sender As Object,
                            e As EventArgs
                ) Handles btnArchive.Click, mnuArchive.Click

        Dim dialog As New SaveFileDialog()
        Dim ArchiveName, sTable As String
        With dialog
            .AddExtension = True
            .CreatePrompt = False
            .DefaultExt = ".zip"
            .InitialDirectory = modCommon.WRDBPath
            .FileName = Project.Name & ".zip"
            .Filter = "Archive File (*.zip)|*.zip"
            .SupportMultiDottedExtensions = False
            ' The overwrite prompt is off because the message box below offers append as well as
            ' overwrite.
            .OverwritePrompt = False
            .Title = "Select Archive"
            If .ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
            ArchiveName = .FileName
        End With

        If My.Computer.FileSystem.FileExists(ArchiveName) Then
            Select Case MessageBox.Show(String.Format("The archive file already exists:\n\n{0}\n\n" &
                                            "Do you want to overwrite it?\n\n" &
                                            "\t\b Click 'Yes' to overwrite.\n" &
                                            "\t\b Click 'No' to append.",
                                            ArchiveName
                                            ).ToFmt(),
                                        "Warning",
                                        MessageBoxButtons.YesNoCancel,
                                        MessageBoxIcon.Warning)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    ' Yes deletes the old archive, so the code below creates a new one. No leaves
                    ' it in place to be appended to.
                    DeleteFileIfExists(ArchiveName)
                Case DialogResult.No
            End Select
        End If


        'create temporary output directory
        Using TempPath As New clsTempPath

            'export all the selected tables to temp directory
            For Each sTable In Me.lstTables.SelectedItems
                ' Each table is exported one after another, each with its own cancellation source
                ' created from the form's Cancellation.
                Me.TaskStart("Exporting table: " & sTable & "...")
                Using Cnc As New CancellationTokenSourceEx(Me.Cancellation)
                    If Not Await Project.ExportTableAsync(sTable,
                                                          Path.Combine(TempPath.Path, sTable & ".txt"),
                                                          "",
                                                          Me.prog,
                                                          Cnc.Token,
                                                          False) Then
                        ' If any export returns False, the whole archive step is abandoned. The
                        ' Using blocks still dispose the token source and the temporary folder.
                        TaskEnd()
                        Exit Sub
                    End If
                End Using 'CTS
            Next

            'add new files to archive
            Me.TaskStart("Updating archive file " & Path.GetFileName(ArchiveName))
            ' The existence check is repeated because the Yes choice above has deleted the file,
            ' which routes that case to creating a new archive.
            If My.Computer.FileSystem.FileExists(ArchiveName) Then
                Dim zip As ICSharpCode.SharpZipLib.Zip.ZipFile =
                    New ICSharpCode.SharpZipLib.Zip.ZipFile(ArchiveName)
                Try
                    zip.BeginUpdate()
                    For Each FileName As String In My.Computer.FileSystem.GetFiles(TempPath.Path)
                        ' The name transform strips the temporary folder from each path, so
                        ' entries are stored as bare file names such as "Table1.txt".
                        zip.NameTransform = New ICSharpCode.SharpZipLib.Zip.ZipNameTransform(TempPath.Path)
                        zip.Add(FileName)
                    Next
                    ' CommitUpdate writes all added files in one update. Close in the Finally
                    ' block releases the archive file even if an Add fails.
                    zip.CommitUpdate()
                Finally
                    zip.Close()
                End Try
            Else
                ' A new archive is built from every file in the temporary folder, without
                ' subfolders.
                Call (New ICSharpCode.SharpZipLib.Zip.FastZip).CreateZip(ArchiveName,
                                                                         TempPath.Path,
                                                                         recurse:=False,
                                                                         fileFilter:="",
                                                                         directoryFilter:="")
            End If
        End Using 'TempPath --DISPOSE--
        ' Runs after the temporary folder has been disposed, so the busy state ends once the
        ' archive has been written.
        TaskEnd()
    End Sub
End Class
