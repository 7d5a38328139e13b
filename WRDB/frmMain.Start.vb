' Runs the main window's life cycle. Load creates the logger and the recent-item menus, and
' restores the last GIS toolbar choice and the window position. Shown picks the first project
' once: a first-run dialog, the startup form, or the last project used. FormClosing may refuse the
' close, and otherwise stops the timers and closes the other forms. FormClosed then saves the
' recent lists and the window position. HandleException moves errors from any thread onto the UI
' thread before logging and showing them.
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Start and Close "

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Logger = New clsLogger(WRDBPath(), "WRDB")
        Logger.Write("frmMain_Load", $"WRDB {My.Application.Info.Version} started")
        Shell = Me

        'recent projects, tables, graphs and maps; tables are kept per project
        mruMenuProj = New clsMruStripMenu(mnuFileRecentProjects, AddressOf MruItemClicked, MRUREGISTRY, 9)
        mruMenuProj.LoadFromRegistry()
        ' The table list is not loaded here; on close it is saved under the open project's name
        ' rather than under "(None)".
        mruMenuTable = New clsMruStripMenu(mnuFileRecentTables, AddressOf MruItemClicked, MRUREGISTRY & "\(None)", 9)
        mruMenuGraph = New clsMruStripMenu(mnuGraphOpen, AddressOf MruItemClicked, "Software\VB and VBA Program Settings\WRDB6\Graphs", 9)
        mruMenuGraph.LoadFromRegistry()
        mruMenuGIS = New clsMruStripMenu(mnuGISOpen, AddressOf MruItemClicked, "Software\VB and VBA Program Settings\WRDBGRAPH\GIS Files", 9)
        mruMenuGIS.LoadFromRegistry()

        frmToolbar.GetToolbarSettings(tbMain)
        Dim LastGIS As String = GetSetting("WRDB6", "General", tbGIS.Name, "")
        ' The remembered value is an item Name, looked up in the drop-down; a name with no
        ' matching item leaves tbGIS_LastClicked as Nothing.
        If LastGIS <> "" Then tbGIS_LastClicked = tbGIS.DropDownItems(LastGIS)

        ' Minutes become milliseconds; for example, 5 minutes gives 300000.
        tmrMessages.Interval = MessageTimerMinutes * 60000
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        SetTitlebarText()
        EnableMenus(True)
    End Sub

    Private Async Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The flag makes the first-project choice run only once for this form.
        If AlreadyCheckedFirstTime Then Exit Sub
        AlreadyCheckedFirstTime = True

        IsWorkspacePathValid()

        If clsConnections.GetProjectList.Count = 0 Then
            'first run: no project in this workspace yet
            Using f As New frmNewInstall
                If f.ShowDialog(Me) = DialogResult.OK AndAlso f.optBrowse.Checked Then FileWorkspace()
                ' ShowDialog has already returned, so this line reads the stored DialogResult
                ' instead of showing the dialog again.
                If f.DialogResult = DialogResult.OK AndAlso f.optInstall.Checked Then Await InstallSampleFiles(prog)
            End Using
        ElseIf ApplicationSettings.ShowStartup Then
            'the welcome form opens the project and table the user picks
            Using f As New frmStartup(prog)
                f.ShowDialogEx(Me)
            End Using
        Else
            Dim DefaultProject As String = ApplicationSettings.GetKey(modSettings.enumKey.LastProjectName, "")
            ' The last project is opened only if it is still listed, and it joins the recent list
            ' only when SetProject returns True.
            If clsConnections.GetProjectList.ContainsKey(DefaultProject) AndAlso SetProject(DefaultProject, False, True) Then AddMruProject()
        End If

        If ApplicationSettings.ShowGettingStarted Then Call New frmGettingStarted().ShowEx(Me)

        EnableMenus(True)
        If Project IsNot Nothing AndAlso clsConnections.SharedProjectName <> "" Then MessageTimerEnabled = True
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' When IsOKtoCancel is False, the window stays open and none of the shutdown steps run.
        If Not Cancellation.IsOKtoCancel Then e.Cancel = True : Exit Sub
        MessageTimerEnabled = False
        StatusTimer.Stop()
        CloseAllForms()
        MainWRDB.CloseWRDB()
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        mruMenuProj?.SaveToRegistry()
        If Project IsNot Nothing Then mruMenuTable?.SaveToRegistry(MRUREGISTRY & "\" & Project.Name)
        SaveWindowPos("WRDB6", Me)
        ScriptDirWatcher?.Dispose()
        MainWRDB.RaiseFormClosed()
        Logger?.Write("frmMain_FormClosed", "WRDB closed")
    End Sub

    ''' <summary>
    ''' Unhandled exceptions of any thread come here (see modWRDBClient): the error is logged and
    ''' shown, and the window is made usable again.
    ''' </summary>
    Friend Sub HandleException(ex As Exception)
        If InvokeRequired Then
            ' Invoke waits for the UI thread, so the steps below only ever run there.
            Invoke(Sub() HandleException(ex))
            Exit Sub
        End If
        LastError = ex
        Logger?.Write("HandleException", ex?.ToString)
        ProgressComplete()
        EnableMenus(True)
        frmError.ErrorMsg("", ex, Nothing)
    End Sub

#End Region

End Class
