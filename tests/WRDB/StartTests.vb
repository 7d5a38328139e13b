' Drives the main program through start-up and shutdown on SQLite projects: each test gives
' MainWindow.Run a project name and an async body that works on the frmMain it receives. Replies
' to dialogs are registered with MainWindow.Answer or AnswerMessage before the click that shows
' them, and MainWindow.Until waits on a condition rather than a fixed delay. While the window
' runs, the project is read through modWRDB.Project. Checks placed after Run returns see what the
' program left behind once it closed. The welcome-screen tests seed the recent-files registry keys
' first and pass ShowStartup:=True.
Imports WRDB.Data
Imports Xunit

' The main program's start job on a SQLite project (the data side is in ProjectTests.vb).
Public Class StartTests

    <Fact>
    Public Sub Start_OpensTheLastProject_AndExitDropsOnlyTheUsersViews()
        ' Mine is the temp prefix followed directly by this user's name, while Other puts ZZ
        ' between the prefix and the name. Both share the prefix, but only Mine begins with prefix
        ' plus user name, and that is the difference the exit check expects to separate them.
        Dim Mine As String = $"{clsProject.TempPrefix}{modSettings.ApplicationSettings.UserName}1_WRDBView"
        Dim Other As String = $"{clsProject.TempPrefix}ZZ{modSettings.ApplicationSettings.UserName}_WRDBView"
        MainWindow.Run("Start", Async Function(f As frmMain)
                                    ' The project is not yet open when the body starts, so the
                                    ' test waits for it before touching its DB.
                                    Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                    Assert.Contains("Start", f.Text)
                                    Assert.True(f.mnuFileOpenWorking.Enabled)
                                    Dim db = modWRDB.Project.DB
                                    ' Both views are made inside the running session, so the
                                    ' program's own exit, not the test, is what must remove Mine.
                                    db.ExecuteNonQuery($"CREATE VIEW {Mine} AS SELECT 1 AS A")
                                    db.ExecuteNonQuery($"CREATE VIEW {Other} AS SELECT 1 AS A")
                                End Function)
        Dim Views As List(Of String)
        ' A fresh clsProject is opened after Run has returned, so the view list shows the database
        ' as the exit left it. Using disposes it before the asserts.
        Using p As New clsProject("Start", False)
            Views = p.DB.GetViewList()
        End Using
        ' OrdinalIgnoreCase keeps the check independent of the case in which the database reports
        ' view names.
        Assert.DoesNotContain(Views, Function(v) v.Equals(Mine, StringComparison.OrdinalIgnoreCase))
        Assert.Contains(Views, Function(v) v.Equals(Other, StringComparison.OrdinalIgnoreCase))
    End Sub

    <Fact>
    Public Sub FileNewProject_OnSQLite_MakesItsTablesAndOpensIt()
        MainWindow.Run("First", Async Function(f As frmMain)
                                    Dim DbFile As String = IO.Path.Combine(modSettings.ApplicationSettings.WorkspacePath, "Made.sqlite")
                                    ' Every reply in this chain is registered before
                                    ' mnuFileNewProject is clicked, because that click is what
                                    ' brings each dialog up.
                                    MainWindow.Answer(Of frmCreateProject)(Sub(d)
                                                                               d.txtProjectName.Text = "Made"
                                                                               d.OK_Button.PerformClick()
                                                                           End Sub)
                                    MainWindow.Answer(Of frmPrefs)(Async Sub(d)
                                                                       d.cboDatabaseType.Text = "SQLite"
                                                                       d.txtDataSource.Text = DbFile
                                                                       ' Create... asks the Master table's name (InputBox)
                                                                       MainWindow.Answer(Of Form)(Sub(i)
                                                                                                      ' The InputBox arrives as a plain Form, so its one
                                                                                                      ' TextBox is found by type rather than by name.
                                                                                                      i.Controls.OfType(Of TextBox).Single.Text = "Master"
                                                                                                      i.DialogResult = DialogResult.OK
                                                                                                  End Sub)
                                                                       ' The InputBox reply above was registered first
                                                                       ' because this click is what shows it.
                                                                       d.btnCreateMaster.PerformClick()
                                                                       ' OK is pressed only once the new table appears in
                                                                       ' the combo, so the preferences are saved with
                                                                       ' Master as the master table.
                                                                       Await MainWindow.Until(Function() d.cboMasterTable.Text = "Master")
                                                                       d.btnOK.PerformClick()
                                                                   End Sub)
                                    MainWindow.AnswerMessage(DialogResult.Yes)   ' no Working table yet: make one
                                    MainWindow.Answer(Of frmTracking)(Sub(d) d.btnOK.PerformClick())
                                    MainWindow.Click(f.mnuFileNewProject)
                                    Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing)
                                    Assert.Equal("Made", modWRDB.Project.Name)
                                    Assert.Contains("Made", f.Text)
                                    Assert.True(f.mnuFileOpenMaster.Enabled)
                                    Assert.True(IO.File.Exists(DbFile))
                                    ' After the Yes reply exactly one Working table, Working1,
                                    ' must exist.
                                    Assert.Equal({"Working1"}, modWRDB.Project.GetTableList(clsProject.enumTableTypes.Working).ToArray)
                                    Assert.Equal("Master", modWRDB.Project.MasterTableName)
                                    Assert.True(modWRDB.Project.DB.TableExists("Master"))
                                    ' The failure message lists every table in the database, so a
                                    ' failed run shows what was actually created.
                                    Assert.True(modWRDB.Project.TableExists(clsProject.enumTableTypes.Tracking, ""), String.Join(",", modWRDB.Project.DB.GetTableList()))
                                    ' MainWindow.Messages holds the message boxes shown during the
                                    ' run, and none of them may be a warning.
                                    Assert.DoesNotContain(MainWindow.Messages, Function(m) m.Contains("WRDB Warning"))
                                End Function)
    End Sub

    <Fact>
    Public Sub FileOpenWorking_ListsTheTables_AndOpensOneInTheGrid()
        MainWindow.Run("Open", Async Function(f As frmMain)
                                   Await MainWindow.Until(Function() modWRDB.Project IsNot Nothing)
                                   Dim p = modWRDB.Project
                                   ' Two tables give the open dialog a real choice. Only Working2
                                   ' gets rows, two of them, which the RowCount >= 2 wait below
                                   ' relies on.
                                   Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Working1"))
                                   Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Working2"))
                                   p.DB.ExecuteNonQuery($"INSERT INTO Working2 (Station_ID, Date_Time, PCode, Result, Owner) VALUES ('ST1', '2020-01-01 00:00:00', 'DO', 7.5, '{modSettings.ApplicationSettings.UserName}')")
                                   p.DB.ExecuteNonQuery($"INSERT INTO Working2 (Station_ID, Date_Time, PCode, Result, Owner) VALUES ('ST1', '2020-01-02 00:00:00', 'DO', 8.1, '{modSettings.ApplicationSettings.UserName}')")
                                   Dim Listed As String() = Nothing
                                   MainWindow.Answer(Of frmOpen)(Sub(d)
                                                                     Listed = d.lstTables.Items.Cast(Of String).ToArray
                                                                     ' The selection is cleared first so Working2 is the
                                                                     ' only table chosen, whatever the list had
                                                                     ' preselected.
                                                                     d.lstTables.ClearSelected()
                                                                     d.lstTables.SelectedItem = "Working2"
                                                                     d.btnOK.PerformClick()
                                                                 End Sub)
                                   MainWindow.Click(f.mnuFileOpenWorking)
                                   ' The null-conditional avoids a null reference while no browser
                                   ' form is open yet.
                                   Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)()?.dgBrowser.RowCount >= 2)
                                   Assert.Equal({"Working1", "Working2"}, Listed)
                                   Assert.Equal("Working2", modWRDB.ActiveTableName())
                                   Assert.True(f.mnuEdit.Enabled)
                               End Function)
    End Sub

    <Fact>
    Public Sub Welcome_OpensARecentTableOfTheRecentProject()
        ' The MRU key names Welcome as the most recent project, and its Welcome subkey names
        ' Working2 as that project's recent table.
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(modWRDB.MRUREGISTRY)
            k.SetValue("File1", "Welcome")
        End Using
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(modWRDB.MRUREGISTRY & "\Welcome")
            k.SetValue("File1", "Working2")
        End Using
        Dim Tables As String() = Nothing
        ' The handler creates the project's table itself once the screen is up. The Using closes
        ' that project before btnTable asks the program to open the table.
        MainWindow.Answer(Of frmStartup)(Sub(d)
                                             Using p As New clsProject("Welcome", False)
                                                 Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Working2"))
                                                 p.DB.ExecuteNonQuery($"INSERT INTO Working2 (Station_ID, Date_Time, PCode, Result, Owner) VALUES ('ST1', '2020-01-01 00:00:00', 'DO', 7.5, '{modSettings.ApplicationSettings.UserName}')")
                                             End Using
                                             ' The screen must have preselected the project taken
                                             ' from the registry.
                                             Assert.Equal("Welcome", d.lstProjects.Text)
                                             Tables = d.lstTables.Items.Cast(Of String).ToArray
                                             d.btnTable.PerformClick()
                                         End Sub)
        MainWindow.Run("Welcome", Async Function(f As frmMain)
                                      ' body starts once the welcome screen has closed
                                      Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)()?.dgBrowser.RowCount >= 1)
                                      Assert.Equal({"Working2"}, Tables)
                                      Assert.Equal("Welcome", modWRDB.Project.Name)
                                      Assert.Equal("Working2", modWRDB.ActiveTableName())
                                  End Function, ShowStartup:=True)
    End Sub

    <Fact>
    Public Sub Welcome_AProjectThatFailsToOpenLeavesTheScreenUsable()
        ' Gone is seeded as the most recent project, so the welcome screen offers it.
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(modWRDB.MRUREGISTRY)
            k.SetValue("File1", "Gone")
        End Using
        Dim Usable As Boolean = False
        MainWindow.Answer(Of frmStartup)(Sub(d)
                                             ' the project leaves the workspace once the list is shown (File Management on another machine)
                                             Assert.True(clsConnections.DeleteProject("Gone"))
                                             clsConnections.ResetProjectList()
                                             d.btnProject.PerformClick()
                                             ' Usable is captured right after the failed open: the
                                             ' screen has to still be enabled and visible.
                                             Usable = d.Enabled AndAlso d.Visible
                                             ' closed as the form's own Close does (enabled first)
                                             d.Enabled = True
                                             DirectCast(d, Form).Close()
                                         End Sub)
        ' The body does nothing, because the assertion that matters is on Usable after Run
        ' returns.
        MainWindow.Run("Gone", Function(f As frmMain) Task.CompletedTask, ShowStartup:=True)
        Assert.True(Usable)
    End Sub

    <Fact>
    Public Sub Exit_WhileAnotherCopyRuns_KeepsTheSharedTempFolder()
        ' the other copy: a process of the program's name (a copy of sleep so named)
        Dim Other = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"), Process.GetCurrentProcess().ProcessName)
        ' /bin/sleep is copied under this process's own name, so a lookup of processes by name
        ' finds a second copy of the program running.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Other))
        IO.File.Copy("/bin/sleep", Other)
        ' A file in the shared temp root stands for data in use by the other copy, and it must
        ' survive this copy's exit.
        Dim Kept = IO.Path.Combine(clsProject.TempPathRoot, "OtherCopy.txt")
        IO.File.WriteAllText(Kept, "in use")
        ' The argument 60 keeps the other copy alive for far longer than the run takes.
        Using p = Process.Start(New ProcessStartInfo(Other, "60") With {.UseShellExecute = False})
            Try
                MainWindow.Run("TwoCopies", Function(f As frmMain) Task.CompletedTask)
                Assert.True(IO.File.Exists(Kept))
            Finally
                ' The process is killed and awaited before its folder is deleted, so the
                ' executable is no longer running when the directory is removed.
                p.Kill()
                p.WaitForExit()
                IO.Directory.Delete(IO.Path.GetDirectoryName(Other), True)
            End Try
        End Using
    End Sub

End Class
