' Shows a start-up summary of the active project and offers shortcuts to the main tasks. The load
' handler fills labels with workspace, configuration path, provider, data source, station count,
' table and record totals and schema version, then builds three drop-down menus of recent
' projects, working tables and master tables. Each button or menu handler passes the work to
' MainForm and then closes this form. Handlers disable the form while work runs and re-enable it
' when an open fails. The progress reporter is forwarded to every asynchronous MainForm call, and
' the cancellation object decides whether the form may close.
Imports WRDB.Controls
Imports WRDB.Controls.modHelp
Imports WRDB.Controls.modHelp.enumHelpManuals
Imports WRDB.Controls.modHelp.enumHelpTopics
Imports WRDB.Data
Imports WRDB.Data.clsProject

Public Class frmNewProject
    ''' <summary>
    ''' FormClosing consults this object, and the project-menu handler wraps SetProject in a
    ''' CancellationTokenSourceEx tied to it.
    ''' </summary>
    Private ReadOnly Cancellation As New clsCancellation()
    ''' <summary>
    ''' Progress sink supplied by the caller and passed unchanged to each MainForm operation.
    ''' </summary>
    Private mProg As IProgress(Of clsProgress)
    Public Sub New(ByVal prog As IProgress(Of clsProgress))
        InitializeComponent()
        mProg = prog
    End Sub
    ''' <summary>
    ''' Clears the menu first so repeated calls do not duplicate entries.
    ''' </summary>
    Private Sub AddMaster()
        Dim items = mnuOpenMaster.Items
        items.Clear()
        For Each sMdb As String In Project.MasterTableList
            items.Add(sMdb)
        Next
    End Sub
    ''' <summary>
    ''' Lists recent project files only if they are still in the connection project list; a Nothing
    ''' file list leaves the menu empty.
    ''' </summary>
    Private Sub AddProjects()
        Dim items = mnuOpenProject.Items
        items.Clear()
        Dim files = MainForm.mruMenuProj.GetFiles
        If Not files Is Nothing Then
            For Each sProject As String In files
                If clsConnections.GetProjectList().ContainsKey(sProject) Then
                    items.Add(sProject)
                End If
            Next
        End If
    End Sub
    Private Sub AddWorking()
        Dim items = mnuOpenWorking.Items
        items.Clear()
        ' Recent tables are stored under a registry key per project name, the same key the
        ' table-menu handlers save to.
        MainForm.mruMenuTable.LoadFromRegistry(MRUREGISTRY & "\" & Project.Name)
        For Each f As String In MainForm.mruMenuTable.GetFiles
            ' Master tables are left out here so they appear only in the master menu.
            If Not Project.MasterTableList.Contains(Proper(f)) Then
                items.Add(f)
            End If
        Next
    End Sub
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(wrdb1, WrdbStartForm)
    End Sub
    Private Sub btnOpenProject_Click(sender As Object, e As EventArgs) Handles btnOpenProject.Click
        ' Disabling blocks further clicks while the project dialog runs.
        Enabled = False
        MainForm.FileOpenProject(mProg)
        Close()
    End Sub
    Private Sub btnOpenSupport_Click(sender As Object, e As EventArgs) Handles btnOpenSupport.Click
        Close()
        MainForm.mnuFileOpenSupport.PerformClick()
    End Sub
    Private Sub btnOtherTasks_Click(sender As Object, e As EventArgs) Handles btnOtherTasks.Click
        Close()
        frmInfoMsg.ShowInfoMsg("Other Project Tasks", "You just clicked the Other Project Tasks button. This keeps the just-selected Project active, closes the New Project form, and allows you to select from the many additional available tasks using WRDB's main menu and toolbar.")
    End Sub
    Private Sub frmNewProject_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled whenever the cancellation object reports that it is not OK to
        ' cancel.
        e.Cancel = Not Cancellation.IsOKtoCancel()
    End Sub
    Private Sub mnuOpenProject_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuOpenProject.ItemClicked
        Enabled = False
        Using fCancel = New CancellationTokenSourceEx(Cancellation)
            ' On failure the form is re-enabled and Return skips Close, so the user can pick
            ' another project.
            If SetProject(e.ClickedItem.Text, False, True) Then
                MainForm.AddMruProject()
                AddProjects()
            Else
                Enabled = True
                Return
            End If
        End Using
        Close()
    End Sub
    Private Async Sub btnEditPrefs_Click(sender As Object, e As EventArgs) Handles btnPrefs.Click
        If Await SupervisorEnabled Then
            Close()
            Enabled = False
            Visible = False
            MainForm.mnuFilePrefs.PerformClick()
        End If
    End Sub
    Private Async Sub btnExplore_Click(sender As Object, e As EventArgs) Handles btnExplore.Click
        If Await SupervisorEnabled() Then
            Enabled = False
            Visible = False
            Dim DBExplorer As New frmDBExplorer
            ' AndAlso skips the schema check when the table check fails; in that case the hidden
            ' form is shown again.
            If Await MainForm.CheckSupportTablesExistAsync(mProg) AndAlso Await MainForm.CheckSupportTableSchemasAsync(mProg) Then
                DBExplorer.ShowDialog(MainForm)
                DBExplorer.Dispose()
                ' Other open forms are refreshed after the explorer closes, since it may have
                ' changed the database.
                Await RefreshAllFormsAsync(mProg)
                Enabled = True
                Close()
            Else
                Enabled = True
                Visible = True
            End If
        End If
    End Sub
    Private Async Sub btnOpenMaster_Click(sender As Object, e As EventArgs) Handles btnOpenMaster.Click
        Me.Close()
        Await MainForm.FileOpenMasterAsync(mProg, "")
    End Sub
    Private Async Sub btnOpenWorking_Click(sender As Object, e As EventArgs) Handles btnOpenWorking.Click
        If Await MainForm.FileOpenWorkingAsync(mProg) Then
            Close()
        Else
            Enabled = True
        End If
    End Sub
    Private Async Sub frmNewProject_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim p = Project

            ' Working tables can be opened with at least the Standard role or when logged in.
            btnOpenWorking.Enabled = p.IsMinUserRole(clsProject.enumRoles.Standard) OrElse p.IsLoggedIn

            lblWorkspaceName.Text = clsConnections.WorkspaceName
            lblConfigFile.Text = clsProject.ReplaceMyDocs(IO.Path.Combine(ApplicationSettings.WorkspacePath, "WRDB.ini"))
            lblProjectName.Text = p.Name
            lblDescription.Text = p.Description
            lblProvider.Text = p.DB.DatabaseType.ToFmt
            ' Server-style providers show DataSource\DatabaseName; for others only the file name
            ' is shown, so a data source of C:\Data\x.db displays as x.db.
            Select Case p.DB.DatabaseType
                Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Oracle
                    lblDataSource.Text = $"{p.DB.DataSource}\{p.DB.DatabaseName}"
                Case Else
                    lblDataSource.Text = IO.Path.GetFileName(p.DB.DataSource)
            End Select

            ' The station count is queried only when a Stations table exists; otherwise the label
            ' keeps its designer text.
            If p.TableExists(clsProject.enumTableTypes.Stations, "") Then
                Dim Label = lblStations
                Label.Text = (Await p.DB.GetRecordCountAsync("Stations")).ToString("N0")
            End If

            lblNumTables.Text = CStr(p.GetTableList().Count)

            ' Totals the counts from tracking and working tables. Math.Max turns negative results
            ' into zero, so counts of 120, -1 and 30 give 150.
            Dim iCount As Integer = 0
            For Each sTbl As String In p.GetTableList(enumTableTypes.Tracking)
                iCount += Math.Max(0, Await p.GetTrackingRecordCountAsync(sTbl))
            Next
            For Each sTbl As String In p.GetTableList(enumTableTypes.Working)
                iCount += Math.Max(0, Await p.GetTrackingRecordCountAsync(sTbl))
            Next
            lblNumRecords.Text = iCount.ToString("N0")
            lblSchemaVersion.Text = p.SchemaVersion.ToFmt

            AddProjects()
            AddWorking()
            AddMaster()
            AdjustControlImagesDpiScale(Me)
        Catch ex As Exception
            ' Any failure stops the rest of the load, so later labels and the menus may stay
            ' unfilled.
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub
    Private Async Sub mnuOpenMaster_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuOpenMaster.ItemClicked
        Enabled = False
        If Await MainForm.OpenDataTableAsync(e.ClickedItem.Text, mProg, Nothing, "") Then
            MainForm.AddMruTable()
            Close()
            Enabled = True
        Else
            Enabled = True
            ' A table that fails to open is removed from the recent list, and the list is saved so
            ' the entry does not return.
            MainForm.mruMenuTable.RemoveFile(e.ClickedItem.Text)
            MainForm.mruMenuTable.SaveToRegistry(MRUREGISTRY & "\" & Project.Name)
        End If
    End Sub
    Private Async Sub mnuOpenWorking_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuOpenWorking.ItemClicked
        Enabled = False
        If Await MainForm.OpenDataTableAsync(e.ClickedItem.Text, mProg, Nothing, "") Then
            MainForm.AddMruTable()
            Close()
        Else
            Enabled = True
            MainForm.mruMenuTable.RemoveFile(e.ClickedItem.Text)
            MainForm.mruMenuTable.SaveToRegistry(MRUREGISTRY & "\" & Project.Name)
            ' Rebuilds the working menu so the removed entry disappears at once.
            AddWorking()
        End If
    End Sub
End Class
