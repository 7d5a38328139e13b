' Exercises the project side of the program on SQLite, both through clsProject directly and by
' driving frmMain's menus. NewWorkspaceProject builds a workspace folder and project the way File
' > New Project does, and the UI tests register an answer for each dialog before the click that
' shows it. They then wait on the open project's name, open forms, recorded messages or the main
' menu's Enabled state before asserting. PickProject, PickTable and SourceProject are shared setup
' steps, and StartedTasks scans Linux /proc for child WRDB.Tasks processes. The workspace path,
' ShowNewProject and repository keys are global settings that these tests change.
Imports System.IO
Imports WRDB.Data
Imports Xunit

' File > New Project's data side on SQLite: a project created through the program's own classes, as
' frmMain.FileNewProject and frmPrefs do it.
Public Class ProjectTests

    ''' <summary>A workspace in a new folder (or Folder) with one SQLite project (none when ProjectName is ""), created as File > New Project does.</summary>
    Friend Shared Function NewWorkspaceProject(ProjectName As String, Optional Folder As String = Nothing) As String
        ' Without a Folder a fresh one is made under the temp path, named with a GUID in N format
        ' (32 hex digits, no dashes), so tests do not share a workspace.
        If Folder Is Nothing Then Folder = Path.Combine(Path.GetTempPath, $"wrdbws_{Guid.NewGuid:N}")
        ' CreateDirectory does nothing when the folder exists, so a passed Folder such as the
        ' current workspace is reused as it is.
        Directory.CreateDirectory(Folder)
        ' The folder is set as the temporary workspace path; NewInstall_AndSelectWorkspace later
        ' clears that path with Nothing to reach the workspace the program keeps.
        modSettings.ApplicationSettings.SetTempWorkspacePath(Folder)
        ' The project list is reset before the project is made and again after its preferences are
        ' saved, so later readers such as GetProjectList see the workspace as it now is.
        clsConnections.ResetProjectList()
        ' With no project name only the empty workspace is made; a Nothing name also compares
        ' equal to "" in VB and stops here.
        If ProjectName = "" Then Return Folder
        Dim p As New clsProject(ProjectName, False)
        p.Description = "Test project"
        ' The SQLite file is named after the project and placed in the workspace, e.g. "Schema" in
        ' Folder gives Folder/Schema.sqlite.
        p.DB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, Path.Combine(Folder, ProjectName & ".sqlite"))
        ' The database file is created first; the Settings table and preferences written next go
        ' into it.
        p.DB.CreateDatabase(p.DB.DatabaseName)
        ' Only the Settings table is made here; the tests that need the other support tables call
        ' CreateAllSupportTables themselves.
        p.CreateTable(clsProject.enumTableTypes.Settings, "")
        ' The schema version is set before SavePreferences, so it is saved with the project's
        ' preferences.
        p.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
        p.SavePreferences()
        clsConnections.ResetProjectList()
        Return Folder
    End Function

    <Fact>
    Public Sub NewSQLiteProject_HasTheTablesTheCodeExpects()
        ' The project is then reopened by name through a new clsProject, as the program would find
        ' it in the workspace.
        NewWorkspaceProject("Schema")
        ' Using disposes the project when the block ends.
        Using p As New clsProject("Schema", False)
            Assert.NotNull(p.DB)
            ' CreateAllSupportTables reports success as a Boolean, so a failed creation fails the
            ' test here.
            Assert.True(p.CreateAllSupportTables())
            Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
            ' Loops over the enum values from Stations to Validation inclusive, so every table
            ' type in that range must exist; the message argument names the type that failed.
            For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Validation
                Assert.True(p.TableExists(t, ""), t.ToString)
            Next
            ' Working tables are checked by name in the list, while the support types above are
            ' checked with an empty name.
            Assert.Contains("Working1", p.GetTableList(clsProject.enumTableTypes.Working))
        End Using
    End Sub

    ''' <summary>frmPrefs edits a clone of the open project: the clone carries its own Master table list and user roles.</summary>
    <Fact>
    Public Sub OpenedProject_ClonesWithItsOwnMasterListAndRoles()
        NewWorkspaceProject("Clone")
        Using p As New clsProject("Clone", False)
            ' Both changes are made on the original before cloning, so the clone has to carry them
            ' over.
            p.MasterTableList.Add("Master1")
            p.UserRoles("ABC") = clsProject.enumRoles.Executor
            Dim c = p.Clone
            Assert.Equal({"Master1"}, c.MasterTableList.ToArray)
            Assert.Equal(clsProject.enumRoles.Executor, c.UserRoles("ABC"))
            ' The original still holds one item after the clone's list is cleared, which shows the
            ' clone has a list of its own rather than a shared one.
            c.MasterTableList.Clear()
            Assert.Single(p.MasterTableList)
        End Using
    End Sub

    ''' <summary>The next project manager opens the project Name (Open, or Select when it picks a source project).</summary>
    Private Shared Sub PickProject(Name As String)
        MainWindow.Answer(Of frmProject)(Sub(d)
                                             ' Single fails the test unless exactly one item has
                                             ' this text; selecting it before Open is how the
                                             ' manager learns the choice.
                                             d.lvwProjects.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = Name).Selected = True
                                             d.btnOpen.PerformClick()
                                         End Sub)
    End Sub

    ''' <summary>The next File > Open Working Table dialog opens the table Name.</summary>
    Private Shared Sub PickTable(Name As String)
        MainWindow.Answer(Of frmOpen)(Sub(d)
                                          ' Clears any earlier selection, so only Name is selected
                                          ' when OK is pressed, even if the list allows several.
                                          d.lstTables.ClearSelected()
                                          d.lstTables.SelectedItem = Name
                                          d.btnOK.PerformClick()
                                      End Sub)
    End Sub

    ''' <summary>File > New Project, SQLite, a bare database name: the database is made where the project's entry reads it back, and the project reopens with its tables.</summary>
    <Fact>
    Public Sub NewProject_BareSQLiteName_ReopensWithItsTables()
        MainWindow.Run("Bare0", Async Function(f As frmMain)
                                    ' Answers are registered in the order the dialogs appear: the
                                    ' project name, then Preferences for its database, then the
                                    ' message about Working tables.
                                    MainWindow.Answer(Of frmCreateProject)(Sub(d)
                                                                               d.txtProjectName.Text = "Bare"
                                                                               d.OK_Button.PerformClick()
                                                                           End Sub)
                                    MainWindow.Answer(Of frmPrefs)(Sub(d)
                                                                       d.cboDatabaseType.Text = "SQLite"
                                                                       ' A bare file name with no folder; the check after
                                                                       ' the run expects the database under
                                                                       ' modCommon.WRDBPath.
                                                                       d.txtDataSource.Text = "Bare.sqlite"
                                                                       d.btnOK.PerformClick()
                                                                   End Sub)
                                    MainWindow.AnswerMessage(DialogResult.No)   ' no Working table yet: none made
                                    MainWindow.Click(f.mnuFileNewProject)
                                    ' Waits for either outcome, so a warning stops the wait at
                                    ' once instead of running to the time limit; the next line
                                    ' then fails if it was the warning.
                                    Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("No Working tables") OrElse m.Contains("WRDB Warning")))
                                    Assert.DoesNotContain(MainWindow.Messages, Function(m) m.Contains("WRDB Warning"))
                                End Function)
        ' Reopened after the window has closed, so the data source comes back from the project's
        ' saved entry.
        Using p As New clsProject("Bare", False)
            ' The bare "Bare.sqlite" must have been resolved to WRDBPath joined with that name.
            Assert.Equal(Path.Combine(modCommon.WRDBPath, "Bare.sqlite"), p.DB.DataSource)
            Assert.True(p.TableExists(clsProject.enumTableTypes.Stations, ""))
        End Using
    End Sub

    ''' <summary>File > Open Project opens the project picked in the manager; Recent Projects and Recent Tables reopen the item clicked.</summary>
    <Fact>
    Public Sub OpenProject_AndRecentLists_OpenTheItemPicked()
        MainWindow.Run("Mine", Async Function(f As frmMain)
                                   ' Waits for the project the window opens with before adding a
                                   ' second project to its workspace.
                                   Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                   ' "Other" goes into the same workspace, so the manager lists
                                   ' both projects.
                                   NewWorkspaceProject("Other", modSettings.ApplicationSettings.WorkspacePath)
                                   Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
                                   ' The table answer is registered before Open Working Table is
                                   ' clicked.
                                   PickTable("Working1")
                                   MainWindow.Click(f.mnuFileOpenWorking)
                                   Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing)
                                   Dim Listed As String() = Nothing
                                   ' Captures the manager's list as shown, then selects and opens
                                   ' Other.
                                   MainWindow.Answer(Of frmProject)(Sub(d)
                                                                        Listed = d.lvwProjects.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
                                                                        d.lvwProjects.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Other").Selected = True
                                                                        d.btnOpen.PerformClick()
                                                                    End Sub)
                                   MainWindow.Click(f.mnuFileOpenProject)
                                   ' The null-conditional keeps the wait from throwing while no
                                   ' project is open during the switch.
                                   Await MainWindow.Until(Function() modWRDB.Project?.Name = "Other")
                                   ' The manager listed both projects, Mine first.
                                   Assert.Equal({"Mine", "Other"}, Listed)
                                   ' Opening another project closed the browser of the previous
                                   ' one.
                                   Assert.Null(MainWindow.OpenForm(Of frmBrowser)())
                                   Dim Recent = f.mnuFileRecentProjects.DropDownItems
                                   ' The first two recent items, read from their Tags, put the
                                   ' last project opened first: Other, then Mine.
                                   Assert.Equal({"Other", "Mine"}, Recent.Cast(Of ToolStripItem).Take(2).Select(Function(i) CStr(i.Tag)).ToArray)
                                   ' Recent tables follow the open project: Other has opened none.
                                   Assert.Equal(0, f.mnuFileRecentTables.DropDownItems.Count)
                                   ' Recent(1) is Mine, so this click switches back.
                                   MainWindow.Click(Recent(1))
                                   Await MainWindow.Until(Function() modWRDB.Project?.Name = "Mine")
                                   ' Back in Mine, its recent table shows again with the "&1 "
                                   ' prefix before the name.
                                   Assert.Equal("&1 Working1", f.mnuFileRecentTables.DropDownItems(0).Text)
                                   MainWindow.Click(f.mnuFileRecentTables.DropDownItems(0))
                                   Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing)
                                   ' Clicking the recent table opened Working1 in the browser.
                                   Assert.Equal("Working1", modWRDB.ActiveTableName())
                               End Function)
    End Sub

    ''' <summary>The project manager's buttons: New, Edit, Rename and Delete reach their routines and change the workspace's list.</summary>
    <Fact>
    Public Sub ProjectManager_CreatesEditsRenamesAndDeletes()
        MainWindow.Run("Managed", Async Function(f As frmMain)
                                      Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                      ' Spare is added to the workspace of the open project,
                                      ' giving the manager a second project to rename and delete.
                                      NewWorkspaceProject("Spare", modSettings.ApplicationSettings.WorkspacePath)
                                      Dim Shown As New List(Of String)
                                      Dim Done As Boolean = False
                                      ' The whole manager session runs inside its answer as an
                                      ' Async Sub, so each button's dialog can be answered and
                                      ' awaited while the manager stays open; Done tells the outer
                                      ' code it has finished.
                                      MainWindow.Answer(Of frmProject)(
                                          Async Sub(d)
                                              Dim Pick = Sub(Name As String) d.lvwProjects.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = Name).Selected = True
                                              Dim Names = Function() d.lvwProjects.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
                                              ' Create's dialog is cancelled; only the fact that
                                              ' it appeared is recorded.
                                              MainWindow.Answer(Of frmCreateProject)(Sub(c)
                                                                                         Shown.Add("Create")
                                                                                         c.DialogResult = DialogResult.Cancel
                                                                                     End Sub)
                                              d.btnCreate.PerformClick()
                                              Await MainWindow.Until(Function() Shown.Contains("Create"))
                                              ' The open project's name is recorded when
                                              ' Preferences appears, showing which project Edit
                                              ' reached.
                                              MainWindow.Answer(Of frmPrefs)(Sub(c)
                                                                                 Shown.Add("Prefs " & modWRDB.Project.Name)
                                                                                 c.DialogResult = DialogResult.Cancel
                                                                             End Sub)
                                              ' Managed is selected before Edit, so Edit works on
                                              ' it.
                                              Pick("Managed")
                                              d.btnEdit.PerformClick()
                                              Await MainWindow.Until(Function() Shown.Contains("Prefs Managed"))
                                              Pick("Spare")
                                              ' The input box is answered by its caption with the
                                              ' new name, before Rename shows it.
                                              MainWindow.AnswerInputBox("Rename Project", "Spare2")
                                              d.btnRename.PerformClick()
                                              Await MainWindow.Until(Function() Names().Contains("Spare2"))
                                              ' Only the renamed entry changes: the list reads
                                              ' Managed, Spare2.
                                              Assert.Equal({"Managed", "Spare2"}, Names())
                                              ' Spare2 is still selected, so Delete's
                                              ' confirmation, answered with OK, applies to it.
                                              MainWindow.AnswerMessage(DialogResult.OK)
                                              d.btnDelete.PerformClick()
                                              Await MainWindow.Until(Function() Not Names().Contains("Spare2"))
                                              ' Setting DialogResult closes the manager, which
                                              ' lets the outer Click return.
                                              d.DialogResult = DialogResult.Cancel
                                              Done = True
                                          End Sub)
                                      MainWindow.Click(f.mnuFileOpenProject)
                                      Await MainWindow.Until(Function() Done)
                                      ' Only Managed is left in the workspace, and it is still the
                                      ' open project.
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
        ' Far is a workspace of its own with one project; Browse will switch to it.
        Dim Far As String = NewWorkspaceProject("Far")
        Dim Empty As String = Nothing
        ' The answer stores the workspace path in effect when frmNewInstall shows, so the test can
        ' switch back to it later, then clears the temporary path before choosing Browse.
        MainWindow.Answer(Of frmNewInstall)(Sub(d)
                                                Empty = modSettings.ApplicationSettings.WorkspacePath
                                                modSettings.ApplicationSettings.SetTempWorkspacePath(Nothing)    ' the workspace the program keeps (registry)
                                                d.optBrowse.Checked = True
                                                d.btnOK.PerformClick()
                                            End Sub)
        ' The folder picker that Browse opens is answered with Far.
        MainWindow.AnswerFolder(Far)
        MainWindow.Run("", Async Function(f As frmMain)
                               ' Waits until the Browse choice has made Far the workspace.
                               Await MainWindow.Until(Function() modSettings.ApplicationSettings.WorkspacePath = Far)
                               Assert.True(clsConnections.GetProjectList.ContainsKey("Far"))
                               ' Nothing is selected before Open; Far is the workspace's only
                               ' project, and the wait checks that it opened.
                               MainWindow.Answer(Of frmProject)(Sub(d) d.btnOpen.PerformClick())
                               MainWindow.Click(f.mnuFileOpenProject)
                               Await MainWindow.Until(Function() modWRDB.Project?.Name = "Far")
                               ' The second folder answer serves File > Select Project Workspace
                               ' and points back at the first workspace.
                               MainWindow.AnswerFolder(Empty)
                               MainWindow.Click(f.mnuFileWorkspace)
                               Await MainWindow.Until(Function() modSettings.ApplicationSettings.WorkspacePath = Empty)
                               ' Switching workspace closed the open project, the new workspace
                               ' lists no projects, and Open Working Table is disabled with no
                               ' project open.
                               Assert.Null(modWRDB.Project)
                               Assert.Empty(clsConnections.GetProjectList)
                               Assert.False(f.mnuFileOpenWorking.Enabled)
                           End Function)
    End Sub

    ''' <summary>First run, frmNewInstall's Install choice: the sample archive of the update repository is extracted into the workspace, whose projects are then listed.</summary>
    <Fact>
    Public Sub NewInstall_Install_ExtractsTheSampleArchiveIntoTheWorkspace()
        ' A workspace holding project Sample1 serves as the sample content; its files become the
        ' archive.
        Dim Samples As String = NewWorkspaceProject("Sample1")
        Dim Repo As String = Path.Combine(Path.GetTempPath, $"wrdbrepo_{Guid.NewGuid:N}")
        Directory.CreateDirectory(Repo)
        ' Zips the files at the top of that folder, without subfolders (recurse False), into
        ' "Sample Files.zip" in the repository folder.
        Call New ICSharpCode.SharpZipLib.Zip.FastZip().CreateZip(Path.Combine(Repo, "Sample Files.zip"), Samples, False, "")
        clsApplicationSettings.SetKey(modSettings.enumKey.RepositoryLocation, Repo.Replace("/", "\"))    ' a folder (Windows form)
        clsApplicationSettings.SetKey(modSettings.enumKey.RepositoryCheck, "False")
        ' The Install option is chosen on the first-run dialog.
        MainWindow.Answer(Of frmNewInstall)(Sub(d)
                                                d.optInstall.Checked = True
                                                d.btnOK.PerformClick()
                                            End Sub)
        MainWindow.Run("", Async Function(f As frmMain)
                               ' (once the program's note that they are installed is closed)
                               Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.StartsWith("MessageBox: Sample Files")) AndAlso Not Application.OpenForms.Cast(Of Form).Any(Function(x) x.Modal), 20)
                               ' Sample1 from the archive is listed in the new workspace, and its
                               ' SQLite file was extracted there.
                               Assert.True(clsConnections.GetProjectList.ContainsKey("Sample1"))
                               Assert.True(File.Exists(Path.Combine(modSettings.ApplicationSettings.WorkspacePath, "Sample1.sqlite")))
                           End Function)
    End Sub

    ''' <summary>File > New Working Table creates the table named in frmTracking and keeps the description typed in its Tracking record.</summary>
    <Fact>
    Public Sub NewWorkingTable_KeepsTheDescriptionTyped()
        MainWindow.Run("NewTable", Async Function(f As frmMain)
                                       Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                       Dim p = modWRDB.Project
                                       BrowserTests.MakeWorking()
                                       ' (a project with a Master table keeps a Tracking record of each table)
                                       p.CreateTable(clsProject.enumTableTypes.Master, "M1")
                                       ' Both the list and MasterTableName are set, giving the
                                       ' project the Master table that the comment above calls
                                       ' for.
                                       p.MasterTableList.Add("M1") : p.MasterTableName = "M1"
                                       MainWindow.Answer(Of frmTracking)(Sub(d)
                                                                             d.txtTableName.Text = "Lake1"
                                                                             d.txtDescription.Text = "Lake stations"
                                                                             ' OK is posted with BeginInvoke, so it is pressed
                                                                             ' after the answer returns and the dialog is running
                                                                             ' its own message loop.
                                                                             d.BeginInvoke(Sub() d.btnOK.PerformClick())
                                                                         End Sub)
                                       MainWindow.AnswerMessage(DialogResult.Cancel)     ' import data now? later
                                       MainWindow.Click(f.mnuFileNewWorking)
                                       ' Waits for the browser and for the main menu to be enabled
                                       ' again before querying the Tracking table.
                                       Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing AndAlso f.mnuMain.Enabled)
                                       ' Reads the description straight from the Tracking table by
                                       ' its full name, where Temp_DB_Name holds the new table's
                                       ' name.
                                       Assert.Equal("Lake stations", CStr(p.DB.ExecuteScalar($"SELECT Description FROM {p.FullTableName(clsProject.enumTableTypes.Tracking)} WHERE Temp_DB_Name='Lake1'")))
                                   End Function)
    End Sub

    ''' <summary>Opening a project shows frmNewProject (when the user option asks for it); its Open Working button opens a table.</summary>
    <Fact>
    Public Sub NewProjectForm_ShowsTheProject_AndOpensAWorkingTable()
        MainWindow.Run("Shown", Async Function(f As frmMain)
                                    Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                    Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
                                    ' Turned on for this test only and off again in Finally, so
                                    ' other tests do not meet frmNewProject.
                                    modSettings.ApplicationSettings.ShowNewProject = True
                                    Try
                                        Dim Seen As String = Nothing
                                        ' The manager's Open reopens the project, which shows
                                        ' frmNewProject.
                                        MainWindow.Answer(Of frmProject)(Sub(d) d.btnOpen.PerformClick())
                                        MainWindow.Answer(Of frmNewProject)(Sub(d)
                                                                                ' The label texts are captured before the button
                                                                                ' closes the form.
                                                                                Seen = $"{d.lblProjectName.Text} {d.lblNumTables.Text}"
                                                                                d.btnOpenWorking.PerformClick()
                                                                            End Sub)
                                        PickTable("Working1")
                                        MainWindow.Click(f.mnuFileOpenProject)
                                        ' Waits for the browser to open and for frmNewProject to
                                        ' close.
                                        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing AndAlso MainWindow.OpenForm(Of frmNewProject)() Is Nothing)
                                        ' Only the start is checked: the project name followed by
                                        ' a space, ahead of the table count.
                                        Assert.StartsWith("Shown ", Seen)
                                        Assert.Equal("Working1", modWRDB.ActiveTableName())
                                    Finally
                                        modSettings.ApplicationSettings.ShowNewProject = False
                                    End Try
                                End Function)
    End Sub

    ''' <summary>frmNewProject: a recent project picked from the Open Project list that fails to open leaves the form usable for another choice.</summary>
    <Fact>
    Public Sub NewProjectForm_ARecentProjectThatFailsToOpenLeavesTheFormUsable()
        MainWindow.Run("Recent", Async Function(f As frmMain)
                                     Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                     modSettings.ApplicationSettings.ShowNewProject = True
                                     Try
                                         Dim Usable As Boolean = False
                                         MainWindow.Answer(Of frmProject)(Sub(d) d.btnOpen.PerformClick())
                                         MainWindow.Answer(Of frmNewProject)(Sub(d)
                                                                                 ' the project leaves the workspace once the list is shown (File Management on another machine)
                                                                                 Dim Item = d.mnuOpenProject.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Recent")
                                                                                 ' Deleting the project after the menu was built, and
                                                                                 ' resetting the list, leaves the Recent item naming
                                                                                 ' a project that is no longer in the workspace.
                                                                                 Assert.True(clsConnections.DeleteProject("Recent"))
                                                                                 clsConnections.ResetProjectList()
                                                                                 ' Calls ToolStrip's protected OnItemClicked through
                                                                                 ' reflection, which raises ItemClicked as a click
                                                                                 ' would, without the menu being shown on screen.
                                                                                 GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d.mnuOpenProject, {New ToolStripItemClickedEventArgs(Item)})
                                                                                 ' The form's state is read right after the failed
                                                                                 ' open; the form is then enabled and closed either
                                                                                 ' way, so the run can finish.
                                                                                 Usable = d.Enabled AndAlso d.Visible
                                                                                 d.Enabled = True
                                                                                 d.Close()
                                                                             End Sub)
                                         MainWindow.Click(f.mnuFileOpenProject)
                                         Assert.True(Usable)
                                     Finally
                                         modSettings.ApplicationSettings.ShowNewProject = False
                                     End Try
                                 End Function)
    End Sub

    ''' <summary>Project Management > Change Schema Version changes every table of the project to the version picked, keeping its records.</summary>
    <Fact>
    Public Sub ChangeSchema_ChangesEveryTableToTheVersionPicked()
        MainWindow.Run("Schema6", Async Function(f As frmMain)
                                      Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                      Dim p = modWRDB.Project
                                      Assert.True(p.CreateAllSupportTables())
                                      Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
                                      ' One record in Working1 shows that records survive the
                                      ' change.
                                      p.DB.ExecuteNonQuery("INSERT INTO Working1 (Station_ID, Date_Time, PCode, Result) VALUES ('S1', '2020-01-01 00:00:00', 'DO', 7.5)")
                                      MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) DirectCast(d.Controls.Find("btn3", True).Single, Button).PerformClick())     ' WRDB 6
                                      ' The confirmation that follows the choice is answered with
                                      ' OK.
                                      MainWindow.AnswerMessage(DialogResult.OK)
                                      MainWindow.Click(f.mnuMgmtChangeSchema)
                                      ' The status bar text marks the end of the change.
                                      Await MainWindow.Until(Function() f.StatusText.Text.StartsWith("All tables now"))
                                  End Function)
        ' Reopened after the run: the project's version, a support table's version and Working1's
        ' single record are all read back.
        Using p As New clsProject("Schema6", False)
            Assert.Equal(clsProject.enumSchemaVersion.WRDB_6, p.SchemaVersion)
            Assert.Equal(clsProject.enumSchemaVersion.WRDB_6, p.GetSchemaVersion("Stations"))
            Assert.Equal(1, p.GetRecordCount("Working1", ""))
        End Using
    End Sub

    ''' <summary>A source project of the workspace with two stations and a Working table.</summary>
    Private Shared Sub SourceProject(Name As String)
        ' The source project goes into the open project's workspace.
        NewWorkspaceProject(Name, modSettings.ApplicationSettings.WorkspacePath)
        Using p As New clsProject(Name, False)
            Assert.True(p.CreateAllSupportTables())
            Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "FromSource"))
            ' Two stations, S1 and S2, and one FromSource record: the counts that the copy tests
            ' check.
            p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('S1')")
            p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('S2')")
            p.DB.ExecuteNonQuery("INSERT INTO FromSource (Station_ID, Date_Time, PCode, Result) VALUES ('S1', '2020-01-01 00:00:00', 'DO', 7.5)")
        End Using
        ' The list is reset after the tables are filled, so the project manager lists the new
        ' source.
        clsConnections.ResetProjectList()
    End Sub


    ''' <summary>Copy Support Tables from Other Project: Yes merges the source's records into the table, No replaces its records with them.</summary>
    <Fact>
    Public Sub CopySupportTables_MergesOrReplaces()
        MainWindow.Run("SupDest", Async Function(f As frmMain)
                                      Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                      Dim p = modWRDB.Project
                                      Assert.True(p.CreateAllSupportTables())
                                      ' D1 exists only in the destination, so merging gives
                                      ' D1,S1,S2 and replacing gives S1,S2.
                                      p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('D1')")
                                      SourceProject("SupSource")
                                      ' Sorted and comma-joined, e.g. "D1,S1,S2", so row order
                                      ' does not matter.
                                      Dim Stations = Function() String.Join(",", p.DB.GetRecordList("Stations", "Station_ID").OrderBy(Function(x) x))
                                      ' Merge runs first and leaves D1,S1,S2; the replace pass
                                      ' then has to drop D1 to reach S1,S2.
                                      For Each Merge In {True, False}
                                          PickProject("SupSource")
                                          MainWindow.Answer(Of frmCopySupport)(Sub(d)
                                                                                   For i = 0 To d.lstTable.Items.Count - 1
                                                                                       ' Checks Stations and unchecks every other table.
                                                                                       d.lstTable.SetItemChecked(i, CStr(d.lstTable.Items(i)) = "Stations")
                                                                                   Next
                                                                                   d.DialogResult = DialogResult.OK
                                                                               End Sub)
                                          MainWindow.AnswerMessage(If(Merge, DialogResult.Yes, DialogResult.No))
                                          MainWindow.Click(f.mnuMgmtSupportCopy)
                                          Await MainWindow.Until(Function() Stations() = If(Merge, "D1,S1,S2", "S1,S2"))
                                          ' Waits for the menu to come back before the next pass
                                          ' clicks it again.
                                          Await MainWindow.Until(Function() f.mnuMain.Enabled)
                                      Next
                                  End Function)
    End Sub

    ''' <summary>Copy All Tables from Other Project refuses the open project and copies every table of another one.</summary>
    <Fact>
    Public Sub CopyAllTables_CopiesTheOtherProjectsTables()
        MainWindow.Run("AllDest", Async Function(f As frmMain)
                                      Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                      Dim p = modWRDB.Project
                                      SourceProject("AllSource")
                                      ' Picking the open project first must be refused.
                                      PickProject("AllDest")
                                      MainWindow.Click(f.mnuMgmtProjectCopy)
                                      Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("other than the current one")))
                                      ' The menu is enabled again before the second try.
                                      Await MainWindow.Until(Function() f.mnuMain.Enabled)
                                      PickProject("AllSource")
                                      MainWindow.AnswerMessage(DialogResult.OK)
                                      MainWindow.Click(f.mnuMgmtProjectCopy)
                                      ' Waits for FromSource to exist and the menu to be enabled
                                      ' again, so the copy is complete before counting.
                                      Await MainWindow.Until(Function() p.DB.TableExists("FromSource") AndAlso f.mnuMain.Enabled)
                                      Assert.Equal(1, p.GetRecordCount("FromSource", ""))
                                      ' The destination's Stations now hold exactly the source's
                                      ' S1 and S2.
                                      Assert.Equal({"S1", "S2"}, p.DB.GetRecordList("Stations", "Station_ID").OrderBy(Function(x) x).ToArray)
                                  End Function)
    End Sub

    ''' <summary>The WRDB.Tasks programs this test process started (its children): process id and command line.</summary>
    Private Shared Function StartedTasks() As List(Of (Id As Integer, Command As String))
        Dim Found As New List(Of (Id As Integer, Command As String))
        ' Each numeric directory in /proc is a process; other entries are skipped by the TryParse.
        For Each d In Directory.GetDirectories("/proc")
            Dim Id As Integer
            If Not Integer.TryParse(Path.GetFileName(d), Id) Then Continue For
            ' A process can exit between the listing and the reads; the IOException that raises is
            ' swallowed and the process skipped.
            Try
                ' cmdline separates arguments with NUL characters, which become spaces, e.g.
                ' "…/WRDB.Tasks.exe Import".
                Dim Command As String = File.ReadAllText(Path.Combine(d, "cmdline")).Replace(ChrW(0), " ").Trim
                Dim Stat As String = File.ReadAllText(Path.Combine(d, "stat"))
                ' stat reads "pid (comm) state ppid …", and comm may hold spaces or parentheses,
                ' so the split starts two characters past the last ")": field 0 is the state and
                ' field 1 the parent id, e.g. "12 (a b) S 45 …" gives 45.
                Dim Parent As Integer = CInt(Stat.Substring(Stat.LastIndexOf(")"c) + 2).Split(" "c)(1))
                ' Only children of this process whose command names WRDB.Tasks.exe are kept.
                If Parent = Process.GetCurrentProcess.Id AndAlso Command.Contains("WRDB.Tasks.exe") Then Found.Add((Id, Command))
            Catch ex As IOException
            End Try
        Next
        Return Found
    End Function

    ''' <summary>Tasks Dashboard, Schedule Data Imports and Backup's scheduled archive start WRDB.Tasks (beside WRDB) with their argument.</summary>
    <Fact>
    Public Sub TasksItems_StartWRDBTasksWithTheirArgument()
        MainWindow.Run("Tasks", Async Function(f As frmMain)
                                    Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                    ' Clicks lnkScheduled's first link by invoking the protected
                                    ' OnLinkClicked through reflection, which raises LinkClicked
                                    ' as a click would.
                                    Dim Scheduled = Sub(d As frmArchive) GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d.lnkScheduled, {New LinkLabelLinkClickedEventArgs(d.lnkScheduled.Links(0))})
                                    ' Each menu item is paired with the argument WRDB.Tasks should
                                    ' receive; Archive reaches it through frmArchive's scheduled
                                    ' link.
                                    For Each Job In {(f.mnuMgmtDashboard, "Dashboard"), (f.mnuMgmtScheduleImports, "Import"), (f.mnuMgmtProjectBackup, "Archive")}
                                        If Job.Item2 = "Archive" Then MainWindow.Answer(Of frmArchive)(Scheduled)
                                        MainWindow.Click(Job.Item1)
                                        Await MainWindow.Until(Function() StartedTasks.Count > 0)
                                        ' Single fails if more than one was started.
                                        Dim Started = StartedTasks.Single
                                        ' The process is killed at once, so the next pass starts
                                        ' with none running.
                                        Process.GetProcessById(Started.Id).Kill()
                                        ' The command line must end with a separator,
                                        ' WRDB.Tasks.exe and the argument, e.g. "/WRDB.Tasks.exe
                                        ' Import".
                                        Assert.EndsWith($"{Path.DirectorySeparatorChar}WRDB.Tasks.exe {Job.Item2}", Started.Command)
                                        ' Everything after the first space must begin with the
                                        ' folder of the assembly holding frmMain, so WRDB.Tasks
                                        ' was started from beside it.
                                        Assert.StartsWith(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), Started.Command.Substring(Started.Command.IndexOf(" "c) + 1))
                                        ' Waits until the killed process is gone from /proc, so
                                        ' the next item's count starts at zero.
                                        Await MainWindow.Until(Function() StartedTasks.Count = 0)
                                    Next
                                End Function)
    End Sub

    ''' <summary>Support Tables' Check asks to continue (OK) and offers to add the validation records that the support records lack.</summary>
    <Fact>
    Public Sub SupportCheck_AddsTheMissingValidationRecords()
        MainWindow.Run("Check", Async Function(f As frmMain)
                                    Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                    Dim p = modWRDB.Project
                                    Assert.True(p.CreateAllSupportTables())
                                    ' Agency AG9 is missing from Agencies, and CTX9 and NAME9 from
                                    ' WQXMethods: the three gaps Check should report.
                                    p.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Agency) VALUES ('S1', 'AG9')")
                                    p.DB.ExecuteNonQuery("INSERT INTO PCodes (PCode, WQX_AnalyticalMethodIDContext, WQX_AnalyticalMethodName) VALUES ('P1', 'CTX9', 'NAME9')")
                                    MainWindow.AnswerMessage(DialogResult.OK)      ' create the missing support tables
                                    MainWindow.Click(f.mnuFileOpenSupport)
                                    Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmSupport)() IsNot Nothing)
                                    MainWindow.AnswerMessage(DialogResult.OK)      ' continue?
                                    MainWindow.AnswerMessage(DialogResult.OK)      ' add AG9 to Agencies?
                                    MainWindow.AnswerMessage(DialogResult.OK)      ' add CTX9 to WQXMethods?
                                    MainWindow.AnswerMessage(DialogResult.OK)      ' add NAME9 to WQXMethods?
                                    ' The four answers above are registered before Check is
                                    ' pressed, in the order its messages appear.
                                    MainWindow.OpenForm(Of frmSupport)().btnCheck.PerformClick()
                                    Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("All validation records updated")))
                                    ' After Check, each missing value is found in its validation
                                    ' table.
                                    Assert.Equal({"AG9"}, p.DB.GetRecordList("Agencies", "Agency").ToArray)
                                    Assert.Equal({"CTX9", "UNKNOWN"}, p.DB.GetRecordList("WQXMethods", "WQX_AnalyticalMethodIDContext").ToArray)
                                    Assert.Equal({"NAME9"}, p.DB.GetRecordList("WQXMethods", "WQX_AnalyticalMethodName").ToArray)
                                End Function)
    End Sub

End Class
