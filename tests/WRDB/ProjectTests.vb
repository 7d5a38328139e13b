Imports System.IO
Imports WRDB.Data
Imports Xunit

' File > New Project's data side on SQLite: a project created through the program's own classes, as
' frmMain.FileNewProject and frmPrefs do it.
Public Class ProjectTests

    ''' <summary>A workspace in a new folder (or Folder) with one SQLite project (none when ProjectName is ""), created as File > New Project does.</summary>
    Friend Shared Function NewWorkspaceProject(ProjectName As String, Optional Folder As String = Nothing) As String
        If Folder Is Nothing Then Folder = Path.Combine(Path.GetTempPath, $"wrdbws_{Guid.NewGuid:N}")
        Directory.CreateDirectory(Folder)
        modSettings.ApplicationSettings.SetTempWorkspacePath(Folder)
        clsConnections.ResetProjectList()
        If ProjectName = "" Then Return Folder
        Dim p As New clsProject(ProjectName, False)
        p.Description = "Test project"
        p.DB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, Path.Combine(Folder, ProjectName & ".sqlite"))
        p.DB.CreateDatabase(p.DB.DatabaseName)
        p.CreateTable(clsProject.enumTableTypes.Settings, "")
        p.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
        p.SavePreferences()
        clsConnections.ResetProjectList()
        Return Folder
    End Function

    <Fact>
    Public Sub NewSQLiteProject_HasTheTablesTheCodeExpects()
        NewWorkspaceProject("Schema")
        Using p As New clsProject("Schema", False)
            Assert.NotNull(p.DB)
            Assert.True(p.CreateAllSupportTables())
            Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
            For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Validation
                Assert.True(p.TableExists(t, ""), t.ToString)
            Next
            Assert.Contains("Working1", p.GetTableList(clsProject.enumTableTypes.Working))
        End Using
    End Sub

    ''' <summary>frmPrefs edits a clone of the open project: the clone carries its own Master table list and user roles.</summary>
    <Fact>
    Public Sub OpenedProject_ClonesWithItsOwnMasterListAndRoles()
        NewWorkspaceProject("Clone")
        Using p As New clsProject("Clone", False)
            p.MasterTableList.Add("Master1")
            p.UserRoles("ABC") = clsProject.enumRoles.Executor
            Dim c = p.Clone
            Assert.Equal({"Master1"}, c.MasterTableList.ToArray)
            Assert.Equal(clsProject.enumRoles.Executor, c.UserRoles("ABC"))
            c.MasterTableList.Clear()
            Assert.Single(p.MasterTableList)
        End Using
    End Sub

    ''' <summary>File > Open Project opens the project picked in the manager; Recent Projects and Recent Tables reopen the item clicked.</summary>
    <Fact>
    Public Sub OpenProject_AndRecentLists_OpenTheItemPicked()
        MainWindow.Run("Mine", Async Function(f As frmMain)
                                   Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                   NewWorkspaceProject("Other", modSettings.ApplicationSettings.WorkspacePath)
                                   Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
                                   MainWindow.Answer(Of frmOpen)(Sub(d)
                                                                     d.lstTables.ClearSelected()
                                                                     d.lstTables.SelectedItem = "Working1"
                                                                     d.btnOK.PerformClick()
                                                                 End Sub)
                                   MainWindow.Click(f.mnuFileOpenWorking)
                                   Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing)
                                   Dim Listed As String() = Nothing
                                   MainWindow.Answer(Of frmProject)(Sub(d)
                                                                        Listed = d.lvwProjects.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
                                                                        d.lvwProjects.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Other").Selected = True
                                                                        d.btnOpen.PerformClick()
                                                                    End Sub)
                                   MainWindow.Click(f.mnuFileOpenProject)
                                   Await MainWindow.Until(Function() modWRDB.Project?.Name = "Other")
                                   Assert.Equal({"Mine", "Other"}, Listed)
                                   Assert.Null(MainWindow.OpenForm(Of frmBrowser)())
                                   Dim Recent = f.mnuFileRecentProjects.DropDownItems
                                   Assert.Equal({"Other", "Mine"}, Recent.Cast(Of ToolStripItem).Take(2).Select(Function(i) CStr(i.Tag)).ToArray)
                                   Assert.Equal(0, f.mnuFileRecentTables.DropDownItems.Count)
                                   MainWindow.Click(Recent(1))
                                   Await MainWindow.Until(Function() modWRDB.Project?.Name = "Mine")
                                   Assert.Equal("&1 Working1", f.mnuFileRecentTables.DropDownItems(0).Text)
                                   MainWindow.Click(f.mnuFileRecentTables.DropDownItems(0))
                                   Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing)
                                   Assert.Equal("Working1", modWRDB.ActiveTableName())
                               End Function)
    End Sub

    ''' <summary>The project manager's buttons: New, Edit, Rename and Delete reach their routines and change the workspace's list.</summary>
    <Fact>
    Public Sub ProjectManager_CreatesEditsRenamesAndDeletes()
        MainWindow.Run("Managed", Async Function(f As frmMain)
                                      Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                      NewWorkspaceProject("Spare", modSettings.ApplicationSettings.WorkspacePath)
                                      Dim Shown As New List(Of String)
                                      Dim Done As Boolean = False
                                      MainWindow.Answer(Of frmProject)(
                                          Async Sub(d)
                                              Dim Pick = Sub(Name As String) d.lvwProjects.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = Name).Selected = True
                                              Dim Names = Function() d.lvwProjects.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
                                              MainWindow.Answer(Of frmCreateProject)(Sub(c)
                                                                                         Shown.Add("Create")
                                                                                         c.DialogResult = DialogResult.Cancel
                                                                                     End Sub)
                                              d.btnCreate.PerformClick()
                                              Await MainWindow.Until(Function() Shown.Contains("Create"))
                                              MainWindow.Answer(Of frmPrefs)(Sub(c)
                                                                                 Shown.Add("Prefs " & modWRDB.Project.Name)
                                                                                 c.DialogResult = DialogResult.Cancel
                                                                             End Sub)
                                              Pick("Managed")
                                              d.btnEdit.PerformClick()
                                              Await MainWindow.Until(Function() Shown.Contains("Prefs Managed"))
                                              Pick("Spare")
                                              MainWindow.AnswerInputBox("Rename Project", "Spare2")
                                              d.btnRename.PerformClick()
                                              Await MainWindow.Until(Function() Names().Contains("Spare2"))
                                              Assert.Equal({"Managed", "Spare2"}, Names())
                                              MainWindow.AnswerMessage(DialogResult.OK)
                                              d.btnDelete.PerformClick()
                                              Await MainWindow.Until(Function() Not Names().Contains("Spare2"))
                                              d.DialogResult = DialogResult.Cancel
                                              Done = True
                                          End Sub)
                                      MainWindow.Click(f.mnuFileOpenProject)
                                      Await MainWindow.Until(Function() Done)
                                      Assert.Equal({"Managed"}, clsConnections.GetProjectList.Keys.ToArray)
                                      Assert.Equal("Managed", modWRDB.Project.Name)
                                  End Function)
    End Sub

    ''' <summary>
    ''' The first run in an empty workspace offers frmNewInstall, whose Browse choice selects the workspace (FileWorkspace);
    ''' File > Select Project Workspace closes the open project and lists the new workspace's.
    ''' </summary>
    <Fact>
    Public Sub NewInstall_AndSelectWorkspace_SwitchTheWorkspace()
        Dim Far As String = NewWorkspaceProject("Far")
        Dim Empty As String = Nothing
        MainWindow.Run("", Async Function(f As frmMain)
                               Empty = modSettings.ApplicationSettings.WorkspacePath
                               modSettings.ApplicationSettings.SetTempWorkspacePath(Nothing)    ' the workspace the program keeps (registry)
                               MainWindow.Answer(Of frmNewInstall)(Sub(d)
                                                                       d.optBrowse.Checked = True
                                                                       d.btnOK.PerformClick()
                                                                   End Sub)
                               MainWindow.AnswerFolder(Far)
                               Await MainWindow.Until(Function() clsConnections.GetProjectList.ContainsKey("Far"))
                               Assert.Equal(Far, modSettings.ApplicationSettings.WorkspacePath)
                               MainWindow.Answer(Of frmProject)(Sub(d) d.btnOpen.PerformClick())
                               MainWindow.Click(f.mnuFileOpenProject)
                               Await MainWindow.Until(Function() modWRDB.Project?.Name = "Far")
                               MainWindow.AnswerFolder(Empty)
                               MainWindow.Click(f.mnuFileWorkspace)
                               Await MainWindow.Until(Function() modSettings.ApplicationSettings.WorkspacePath = Empty)
                               Assert.Null(modWRDB.Project)
                               Assert.Empty(clsConnections.GetProjectList)
                               Assert.False(f.mnuFileOpenWorking.Enabled)
                           End Function)
    End Sub

    ''' <summary>Opening a project shows frmNewProject (when the user option asks for it); its Open Working button opens a table.</summary>
    <Fact>
    Public Sub NewProjectForm_ShowsTheProject_AndOpensAWorkingTable()
        MainWindow.Run("Shown", Async Function(f As frmMain)
                                    Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                    Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
                                    modSettings.ApplicationSettings.ShowNewProject = True
                                    Try
                                        Dim Seen As String = Nothing
                                        MainWindow.Answer(Of frmProject)(Sub(d) d.btnOpen.PerformClick())
                                        MainWindow.Answer(Of frmNewProject)(Sub(d)
                                                                                Seen = $"{d.lblProjectName.Text} {d.lblNumTables.Text}"
                                                                                d.btnOpenWorking.PerformClick()
                                                                            End Sub)
                                        MainWindow.Answer(Of frmOpen)(Sub(d)
                                                                          d.lstTables.ClearSelected()
                                                                          d.lstTables.SelectedItem = "Working1"
                                                                          d.btnOK.PerformClick()
                                                                      End Sub)
                                        MainWindow.Click(f.mnuFileOpenProject)
                                        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing AndAlso MainWindow.OpenForm(Of frmNewProject)() Is Nothing)
                                        Assert.StartsWith("Shown ", Seen)
                                        Assert.Equal("Working1", modWRDB.ActiveTableName())
                                    Finally
                                        modSettings.ApplicationSettings.ShowNewProject = False
                                    End Try
                                End Function)
    End Sub

End Class
