' Runs as the tray program. The constructor loads the e-mail settings, builds the tray menu and
' icon, works out the first archive slot and starts a one-minute task timer. It then waits for the
' first idle event to act on the command-line argument. RunBackup and RunImport are the jobs. They
' share the cts cancellation source and the progress window, which they show and hide through
' ShowProgress. ImportActive stops imports from overlapping, and NextBackup holds back timed
' archives until their slot comes. The menu handlers open the settings dialogs and can start
' either job at once.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.Data

''' <summary>
''' The tray program: icon and menu, the timer that runs the scheduled archives and imports, and the
''' command-line arguments Import, Dashboard and Archive given by the main WRDB program.
''' </summary>
Friend Class clsAppContext
    Inherits ApplicationContext

    ''' <summary>
    ''' Chooses which saved connections RunImport processes; its Select Case skips all the others.
    ''' </summary>
    Friend Enum enumRunOption
        ''' <summary>Each active connection whose time has come.</summary>
        Timer
        ''' <summary>Every active connection, now.</summary>
        All
        ''' <summary>The named connection, now.</summary>
        Selected
    End Enum

    Friend WithEvents mnuShowDashboard As New ToolStripMenuItem("Show &Dashboard")
    Friend WithEvents mnuImport As New ToolStripMenuItem("Scheduled &Imports...")
    Friend WithEvents mnuArchives As New ToolStripMenuItem("Scheduled &Archives...")
    Friend WithEvents mnuConfigure As New ToolStripMenuItem("&Configure...")
    Friend WithEvents mnuAutoStart As New ToolStripMenuItem("&Run at Startup")
    Friend WithEvents mnuExit As New ToolStripMenuItem("E&xit")

    ''' <summary>
    ''' Set while RunImport runs and cleared in its Finally, so a call made in the meantime returns
    ''' True at once without importing.
    ''' </summary>
    Friend ImportActive As Boolean = False

    ''' <summary>
    ''' Scheduled archives run at the first archive time after the program starts.
    ''' </summary>
    Private NextBackup As Date

    ''' <summary>
    ''' Name of the shortcut in the Startup folder that Run at Startup creates, deletes and checks.
    ''' </summary>
    Private Const ShortcutName As String = "WRDB Tasks"

    Public Sub New()
        ' The log path is set before the first AppendLog so that the start message goes into
        ' WRDBTasks.log.
        LogFile = Path.Combine(WRDBPath(), "WRDBTasks.log")
        AppendLog("WRDB Tasks started.")

        With Mail
            ' Settings are read back as strings; Val turns missing or non-numeric text into 0, and
            ' the defaults are e-mail messages and port 587.
            .MessageType = CInt(Val(GetKey(enumTaskKey.MessageType, CStr(CInt(enumMessageType.EMail)))))
            .EnableEMails = CBool(GetKey(enumTaskKey.EMailActivated, CStr(False)))
            .URL = GetKey(enumTaskKey.EMailURL, "")
            .Port = CInt(Val(GetKey(enumTaskKey.EMailPort, "587")))
            .UserName = GetKey(enumTaskKey.EMailUsername, "")
            .Password = GetKey(enumTaskKey.EMailPassword, "")
            .FromName = "WRDB Tasks Error Reporting"
            ' The sender address is the login user name.
            .FromEMail = .UserName
            .ToList = GetKey(enumTaskKey.EMailToList, "")
            .TeamsURL = GetKey(enumTaskKey.TeamsURL, "")
        End With

        Dim mnu As New ContextMenuStrip
        mnu.Items.AddRange({mnuShowDashboard, mnuImport, mnuArchives, New ToolStripSeparator, mnuConfigure, mnuAutoStart, New ToolStripSeparator, mnuExit})
        mnuShowDashboard.Image = My.Resources.TaskHS
        mnuImport.Image = My.Resources.ImportXMLHS
        mnuArchives.Image = My.Resources.SaveAllHS
        mnuConfigure.Image = My.Resources.PropertiesHS
        mnuExit.Image = My.Resources._305_Close_16x16_72
        ' The tick shows whether the Startup shortcut really exists, not a saved setting.
        mnuAutoStart.Checked = ShortCutExists(ShortcutName, Environment.SpecialFolder.Startup)

        Tray = New NotifyIcon With {.Icon = My.Resources.Wrdb, .ContextMenuStrip = mnu, .Visible = True}
        ResetTrayText()

        ' With HideProgress set, ProgressForm stays Nothing and ShowProgress does nothing.
        If Not HideProgress Then ProgressForm = New frmProgress

        ' The first slot after startup, so an archive time that passed before the program started
        ' waits until the next day.
        NextBackup = NextBackupTime(Now)
        ' Interval in milliseconds: one minute.
        TaskTimer.Interval = 60 * 1000
        TaskTimer.Start()

        ' Menu actions for the argument are put off until the message loop has started.
        AddHandler Application.Idle, AddressOf OnFirstIdle
    End Sub

    ''' <summary>
    ''' Opens the window the argument asks for once the message loop runs.
    ''' </summary>
    Private Sub OnFirstIdle(sender As Object, e As EventArgs)
        ' Removed at once so that the argument is acted on only at the first idle, not each time
        ' the loop goes idle.
        RemoveHandler Application.Idle, AddressOf OnFirstIdle
        Dim Args() As String = Environment.GetCommandLineArgs
        ' Only the first argument counts, compared without regard to case.
        Dim Arg As String = If(Args.Length > 1, Args(1).ToUpper, "")
        ' With no argument, the dashboard reopens if DashboardVisible was saved as True, which
        ' mnuShowDashboard_Click writes.
        If Arg = "DASHBOARD" OrElse (Arg = "" AndAlso CBool(GetKey(enumTaskKey.DashboardVisible, CStr(False)))) Then
            mnuShowDashboard.PerformClick()
        ElseIf Arg = "IMPORT" Then
            mnuImport.PerformClick()
        ElseIf Arg = "ARCHIVE" Then
            mnuArchives.PerformClick()
        End If
    End Sub

    Friend ReadOnly Property AutoBackupActivated As Boolean
        Get
            Return CBool(GetKey(enumTaskKey.BackupActivated, CStr(False)))
        End Get
    End Property

    Friend ReadOnly Property AutoImportActivated As Boolean
        Get
            Return CBool(GetKey(enumTaskKey.ImportActivated, CStr(False)))
        End Get
    End Property

    Friend Sub ResetTrayText()
        ' Active jobs are appended, for example "WRDB Tasks; imports active", followed by the next
        ' archive time in short general format when archiving is on.
        SetTrayText($"WRDB Tasks{IIf(AutoImportActivated, "; imports active", "")}{IIf(AutoBackupActivated, $"; next archive {NextBackup:g}", "")}")
    End Sub

    Private Function NextBackupTime(Current As Date) As Date
        Dim t As Date
        ' An unreadable archive time falls back to 3:00; only the time of day of the parsed value
        ' is used.
        If Not Date.TryParse(GetKey(enumTaskKey.BackupTime, "03:00"), t) Then t = Today.AddHours(3)
        Dim Slot As Date = Current.Date.Add(t.TimeOfDay)
        ' With a 03:00 setting, Current 14:00 gives 03:00 the next day and Current 02:00 gives
        ' 03:00 the same day; exactly 03:00 is not later than Current, so it also moves to the
        ' next day.
        Return If(Slot > Current, Slot, Slot.AddDays(1))
    End Function

#Region "Scheduled jobs"

    ''' <summary>
    ''' Archives each project of the archive list (all projects when the list is empty, none when it
    ''' is NONE) to "{Name} Backup-yyyyMMdd HHmm.zip" in its override folder or the archive folder,
    ''' keeping the newest MaxArchives archives of each project (all when 0). Without RunNow it runs
    ''' only when the archive time has come.
    ''' </summary>
    Friend Async Function RunBackup(RunNow As Boolean, prog As IProgress(Of clsProgress), progDetail As IProgress(Of clsProgress)) As Task(Of Boolean)
        ' A timer call before NextBackup does nothing and returns True. The next slot is set
        ' before any work, so a long archive is not started again for the same slot.
        If Not RunNow AndAlso Now < NextBackup Then Return True
        NextBackup = NextBackupTime(Now)
        If prog Is Nothing Then prog = New Progress(Of clsProgress)
        If progDetail Is Nothing Then progDetail = New Progress(Of clsProgress)

        Dim Success As Boolean = True
        Dim ProjectList As String = GetKey(enumTaskKey.ProjectList, "")
        ' NONE archives nothing, but NextBackup has already moved on.
        If ProjectList = "NONE" Then Return True
        ' Saved entries are separated by "~"; an empty list takes every project from the
        ' connection list.
        Dim Projects As List(Of String) = IIf(ProjectList = "", clsConnections.GetProjectList.Keys.ToList, ProjectList.Split("~"c).ToList)
        ' An empty folder entry means the default Folder; folders pair with projects by position.
        Dim OverrideFolders As List(Of String) = GetKey(enumTaskKey.OverrideList, "").Replace("<NULL>", "").Split("~"c).ToList
        ' The form saves both lists with ToCSV, which writes an empty entry as <NULL>: drop empty names with their folders
        For i As Integer = Projects.Count - 1 To 0 Step -1
            ' Walking backwards keeps the indexes of entries not yet checked unchanged after a
            ' removal, so each folder stays paired with its project.
            If Projects(i) = "<NULL>" Then
                Projects.RemoveAt(i)
                ' The folder list can be shorter than the project list; projects without a folder
                ' entry use Folder.
                If i < OverrideFolders.Count Then OverrideFolders.RemoveAt(i)
            End If
        Next
        Dim Folder As String = GetKey(enumTaskKey.Folder, Path.Combine(ApplicationSettings.WorkspacePath, "Archives"))
        ' 0 or non-numeric text keeps every archive.
        Dim MaxArchives As Integer = CInt(Val(GetKey(enumTaskKey.MaxArchives, "0")))

        ' A new source for each job; Exit cancels it, and the loop stops after the current
        ' project.
        cts = New Threading.CancellationTokenSource
        ShowProgress(True)
        Try
            For i As Integer = 0 To Projects.Count - 1
                Dim Name As String = Projects(i)
                Try
                    prog.Report(New clsProgress($"Archiving project {Name} ({i + 1} of {Projects.Count})", i, Projects.Count, True))
                    Dim Dest As String = If(i < OverrideFolders.Count AndAlso OverrideFolders(i) <> "", OverrideFolders(i), Folder)
                    CreateDirectoryIfNotExists(Dest)
                    ' The yyyyMMdd HHmm stamp makes names sort by time, which the pruning below
                    ' relies on.
                    Dim ZipFile As String = Path.Combine(Dest, $"{Name} Backup-{Now:yyyyMMdd HHmm}.zip")
                    Dim Prj As New clsProject(Name)
                    Using tmp As New clsTempPath
                        For Each t As String In Await Prj.GetTableListAllAsync
                            ' Tables whose names begin with TEMP_ or DATA_, in any case, are left
                            ' out.
                            If t.ToUpper.StartsWith("TEMP_") OrElse t.ToUpper.StartsWith("DATA_") Then Continue For
                            ' A failed export throws, so that project is logged as failed and gets
                            ' no zip.
                            If Not Await Prj.ExportTableAsync(t, Path.Combine(tmp.Path, $"{t}.txt"), "", progDetail, cts.Token, False) Then
                                Throw New IOException($"Unable to export table {t}.")
                            End If
                        Next
                        ' Zipping runs on a worker thread; with recursion False only the top level
                        ' of the temporary folder is zipped.
                        Await Task.Run(Sub() Call New FastZip().CreateZip(ZipFile, tmp.Path, False, ""))
                    End Using
                    If MaxArchives > 0 Then
                        ' Sorting names in descending order puts the newest first; for example,
                        ' with MaxArchives 3 and five archives, the two oldest are deleted.
                        For Each OldFile In Directory.GetFiles(Dest, $"{Name} Backup-*.zip").OrderByDescending(Function(f) f).Skip(MaxArchives)
                            File.Delete(OldFile)
                        Next
                    End If
                    AppendLog($"Archived project {Name} to {ZipFile}.")
                Catch ex As Exception
                    ' One project's error is logged and marks the job as failed, but the loop goes
                    ' on to the next project.
                    AppendError($"Error occurred while archiving project {Name}.", ex)
                    Success = False
                End Try
                If cts.IsCancellationRequested Then Exit For
            Next
        Finally
            ' Runs even on error or cancellation, so the progress window is always hidden.
            prog.Report(Nothing)
            ShowProgress(False)
        End Try

        ' Recorded after every run that gets past the NONE check, timed or forced.
        LastBackup = Now
        BackupSuccess = Success
        SetTrayBalloon(IIf(Success, "Scheduled archive completed.", "Errors occurred during the scheduled archive; see the log file."))
        Return Success
    End Function

    ''' <summary>
    ''' Runs the imports of the saved connections that the option selects, one after the other. An
    ''' import already running makes this return at once.
    ''' </summary>
    Friend Async Function RunImport(RunOption As enumRunOption, ConnectionName As String, prog As IProgress(Of clsProgress), progDetail As IProgress(Of clsProgress)) As Task(Of Boolean)
        ' Returns True rather than failure, so an overlapping timer tick or menu action is skipped
        ' quietly.
        If ImportActive Then Return True
        If prog Is Nothing Then prog = New Progress(Of clsProgress)
        If progDetail Is Nothing Then progDetail = New Progress(Of clsProgress)

        Dim Success As Boolean = True
        Dim Count As Integer = 0
        ImportActive = True
        cts = New Threading.CancellationTokenSource
        Try
            ' Connections live in sections Connection_0 to Connection_(NumConnections − 1); for
            ' example, NumConnections 3 reads Connection_0, Connection_1 and Connection_2.
            For i As Integer = 0 To CInt(Val(GetKey(enumTaskKey.NumConnections, "0"))) - 1
                Dim Section As String = $"Connection_{i}"
                Dim imp As clsImport = clsImport.GetImport(Section, Nothing)
                ' A section that cannot be read is skipped without a message.
                If imp Is Nothing OrElse Not imp.Load(Section, Nothing) Then Continue For
                Select Case RunOption
                    ' Timer runs only activated connections that are due now, All ignores the
                    ' schedule, and Selected runs the named connection even when it is not
                    ' activated.
                    Case enumRunOption.Timer : If Not (imp.Activated AndAlso imp.IsImportDue(Now)) Then Continue For
                    Case enumRunOption.All : If Not imp.Activated Then Continue For
                    Case enumRunOption.Selected : If imp.ConnectionName <> ConnectionName Then Continue For
                End Select
                ' The progress window appears only when a connection actually runs, so ticks with
                ' nothing due show nothing.
                If Count = 0 Then ShowProgress(True)
                Count += 1
                AppendLog($"Starting import of {imp.ConnectionName} to {imp.WRDBProjectName}/{imp.WRDBTable}.")
                ' A False result or logged errors mark failure, but later connections still run.
                If Not Await imp.Import(prog, progDetail, cts.Token) OrElse imp.ErrorsOccurred Then Success = False
                ' The last import dates are saved after each connection, including a failed one.
                imp.ResetLastImportDates()
                SetKey(Section, enumTaskKey.LastImportDates, imp.LastImportDates)
                If cts.IsCancellationRequested Then Exit For
            Next
        Catch ex As Exception
            ' Any exception, unlike a failure that Import reports, ends the loop for all remaining
            ' connections.
            AppendError("Error occurred during import.", ex)
            Success = False
        Finally
            ImportActive = False
            If Count > 0 Then ShowProgress(False)
        End Try

        ' Nothing is recorded and no balloon appears when no connection ran.
        If Count > 0 Then
            LastImport = Now
            ImportSuccess = Success
            SetTrayBalloon(IIf(Success, "Scheduled import completed.", "Errors occurred during the scheduled import; see the log file."))
        End If
        Return Success
    End Function

    ''' <summary>
    ''' The progress form shows while a job runs, unless the dashboard is open or progress is hidden.
    ''' </summary>
    Private Sub ShowProgress(Visible As Boolean)
        ' While the dashboard is open it takes the place of the progress window.
        If ProgressForm Is Nothing OrElse DashboardForm IsNot Nothing Then Exit Sub
        If Visible Then
            ' The cancel flag is reset so that a cancel from an earlier job does not carry over.
            ProgressForm.IsCancelled = False
            ProgressForm.Show()
        Else
            ProgressForm.Hide()
        End If
    End Sub

#End Region

#Region "Menu"

    Private Sub mnuShowDashboard_Click(sender As Object, e As EventArgs) Handles mnuShowDashboard.Click
        If DashboardForm Is Nothing Then
            Dim frm As New frmDashboard
            frm.Show()
            mnuShowDashboard.Checked = True
        Else
            DashboardForm.Close()
        End If
        ' Saved for the next start, when OnFirstIdle reopens the dashboard if the value is True.
        SetKey(enumTaskKey.DashboardVisible, CStr(DashboardForm IsNot Nothing))
    End Sub

    Private Async Sub mnuImport_Click(sender As Object, e As EventArgs) Handles mnuImport.Click
        ' Only one scheduled-imports window is open at a time; a second click brings it forward.
        If ImportForm IsNot Nothing Then ImportForm.Activate() : Exit Sub
        Dim Result As DialogResult
        Using frm As New frmImportScheduled
            Result = frm.ShowDialog()
        End Using
        ResetTrayText()
        ' Yes runs every activated connection now, and Retry runs the connection saved as
        ' LastConnection.
        Select Case Result
            Case DialogResult.Yes
                Await RunImport(enumRunOption.All, "", prog, progDetail)
            Case DialogResult.Retry
                Await RunImport(enumRunOption.Selected, GetKey(enumTaskKey.LastConnection, ""), prog, progDetail)
        End Select
    End Sub

    Private Async Sub mnuArchives_Click(sender As Object, e As EventArgs) Handles mnuArchives.Click
        If BackupForm IsNot Nothing Then BackupForm.Activate() : Exit Sub
        Dim Result As DialogResult
        Using frm As New frmArchiveScheduled
            Result = frm.ShowDialog()
        End Using
        ' The archive settings may have changed, so the slot and the tray text are worked out
        ' again.
        NextBackup = NextBackupTime(Now)
        ResetTrayText()
        ' Yes archives at once, whatever the scheduled time.
        If Result = DialogResult.Yes Then Await RunBackup(True, prog, progDetail)
    End Sub

    Private Sub mnuConfigure_Click(sender As Object, e As EventArgs) Handles mnuConfigure.Click
        Using frm As New frmConfig
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub mnuAutoStart_Click(sender As Object, e As EventArgs) Handles mnuAutoStart.Click
        ' The current tick decides the toggle, and the tick is then re-read from the shortcut
        ' itself.
        If mnuAutoStart.Checked Then
            DeleteShortCut(ShortcutName, Environment.SpecialFolder.Startup)
        Else
            CreateShortcut(ShortcutName, Application.ExecutablePath, Environment.SpecialFolder.Startup)
        End If
        mnuAutoStart.Checked = ShortCutExists(ShortcutName, Environment.SpecialFolder.Startup)
        ' The saved setting holds the real state after the change.
        SetKey(enumTaskKey.RunWRDBTasks, CStr(mnuAutoStart.Checked))
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        ' Cancels any running job and stops the timer so that no new job starts, then hides and
        ' disposes the tray icon before the message loop ends.
        cts?.Cancel()
        TaskTimer.Stop()
        DashboardForm?.Close()
        ProgressForm?.Close()
        Tray.Visible = False
        Tray.Dispose()
        AppendLog("WRDB Tasks stopped.")
        ExitThread()
    End Sub

#End Region

End Class
