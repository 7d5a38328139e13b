' Drives the real main window through MainWindow.Run, one Fact per menu area: each test queues
' answers for the dialogs a click will open, clicks menu or toolbar items as the mouse does, and
' waits with MainWindow.Until for the effect to show. An answer must be queued before the click
' that opens its dialog, because MainWindow's timer hands each newly shown form to the first
' queued answer that matches it and then drops that answer. Texts of message boxes, error forms
' and info messages pile up in MainWindow.Messages in the order shown, so several assertions index
' that list by position. Files and links handed to the system opener are read back through
' MainWindow.Opened.
Imports WRDB.Data
Imports Xunit

' Macros, user messages, the Window menu, toolbar and status bar, and the Help menu of the main window (wrdb-jobs.md A.3, 109-131).
Public Class MacroUserTests

    ''' <summary>Macros › Record: a command and its dialog, then a toolbar command, are recorded, saved as a .macro file, and played again (every step) from the Macros menu, then deleted (jobs 109, 110).</summary>
    <Fact>
    Public Sub Macro_RecordedOpenTableThenSelectAll_IsSavedAndPlayedFromTheMacrosMenu()
        ' The body runs on the main window's UI thread once the window is shown; Run then closes
        ' the window and fails the test on any exception or any recorded frmError text.
        MainWindow.Run("Macro", Async Function(f As frmMain)
                                    ' Makes a working table with one row; the replay later checks
                                    ' that a browser of W1 opens, which is the table opened here.
                                    BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5))
                                    ' Recording starts before any command so that the later steps
                                    ' are captured; the macro window stays open while the test
                                    ' goes on, so it is waited for rather than answered.
                                    MainWindow.Click(f.mnuMacroRecord)
                                    Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmMacro)() IsNot Nothing)
                                    Dim m = MainWindow.OpenForm(Of frmMacro)()
                                    Assert.Equal(frmMacro.enumMode.Recording, m.Mode)
                                    ' its first activation (as the window manager gives it) keeps its height
                                    GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(m, {EventArgs.Empty})
                                    ' The check shows that the activation did not shrink the
                                    ' window to a bare caption; the interpolated height is the
                                    ' failure text.
                                    Assert.True(m.Height > 100, $"{m.Height}")
                                    ' The answer is queued before the click: Open Working shows
                                    ' frmOpen, the timer presses its OK, and both the menu item
                                    ' and the button land in the macro list.
                                    MainWindow.Answer(Of frmOpen)(Sub(d) d.btnOK.PerformClick())
                                    MainWindow.Click(f.mnuFileOpenWorking)
                                    Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmBrowser)() IsNot Nothing)
                                    ' Answers the next message box the program shows while the
                                    ' table opens.
                                    MainWindow.AnswerMessage(DialogResult.OK)
                                    f.Width = 1200      ' the toolbar's All shows on the bar (not in its overflow)
                                    ' Click asserts the item is enabled and needs it on the bar;
                                    ' the layout after the resize is given up to 10 seconds.
                                    Await MainWindow.Until(Function() Not f.tbSelectAll.IsOnOverflow, 10)
                                    MainWindow.Click(f.tbSelectAll)
                                    Await MainWindow.Until(Function() Selected() IsNot Nothing)
                                    ' Each recorded step names the form and the strip or control,
                                    ' then the item or event, as these three entries show: a
                                    ' main-menu item, the dialog's button Click, then a toolbar
                                    ' item.
                                    Assert.Equal({"frmMain::mnuMain==mnuFileOpenWorking", "frmOpen::btnOK==Click", "frmMain::tbMain==tbSelectAll"}, m.lstMacro.Items.Cast(Of String))
                                    ' The macro is saved in the WRDB folder, and the Macros menu
                                    ' lists it by file name without extension, as "Open W1" below.
                                    Dim MacroFile = IO.Path.Combine(WRDBPath(), "Open W1.macro")
                                    ' Save shows a file dialog; FillFileDialog waits until Mono
                                    ' has listed the folder, types this path and presses Save.
                                    MainWindow.AnswerFile(MacroFile)
                                    m.btnSave.PerformClick()
                                    Await MainWindow.Until(Function() IO.File.Exists(MacroFile))
                                    m.btnClose.PerformClick()
                                    ' Closing every window means the replayed macro has to open
                                    ' the table again itself.
                                    MainWindow.Click(f.mnuWindowCloseAll)
                                    Assert.Null(MainWindow.OpenForm(Of frmBrowser)())
                                    MainWindow.AnswerMessage(DialogResult.OK)
                                    ' The drop-down is shown so the menu fills its items, one per
                                    ' saved macro, then hidden again before the item is clicked.
                                    f.mnuMacro.ShowDropDown()
                                    Dim item = f.mnuMacro.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Open W1")
                                    f.mnuMacro.HideDropDown()
                                    MainWindow.Click(item)
                                    ' No frmOpen answer is queued this time (the earlier one was
                                    ' used up), so the replay presses OK itself; the longer limit
                                    ' covers replaying all three steps.
                                    Await MainWindow.Until(Function() Selected() IsNot Nothing, 20)
                                    Assert.Contains(Application.OpenForms.OfType(Of frmBrowser), Function(b) b.TableName = "W1")
                                    ' Macros › Delete
                                    MainWindow.Answer(Of WRDB.Controls.frmSelect)(Sub(d)
                                                                                      ' frmSelect lists the saved macros; choosing the
                                                                                      ' name and setting OK deletes that macro.
                                                                                      d.lstItems.SelectedItem = "Open W1"
                                                                                      d.DialogResult = DialogResult.OK
                                                                                  End Sub)
                                    IO.File.WriteAllText(IO.Path.ChangeExtension(MacroFile, "txt"), "W1")    ' another file of the name in the WRDB folder stays
                                    ' With the .txt file of the same name beside it, the checks
                                    ' show that Delete removes only the .macro file.
                                    MainWindow.Click(f.mnuMacroDelete)
                                    Await MainWindow.Until(Function() Not IO.File.Exists(MacroFile))
                                    Assert.True(IO.File.Exists(IO.Path.ChangeExtension(MacroFile, "txt")))
                                End Function)
    End Sub

    ''' <summary>
    ''' The browser of the Selected table type, which the toolbar's All command opens; Nothing until
    ''' it is open.
    ''' </summary>
    Private Shared Function Selected() As frmBrowser
        Return Application.OpenForms.OfType(Of frmBrowser).FirstOrDefault(Function(b) b.TableType = clsProject.enumTableTypes.Selected)
    End Function

    ''' <summary>
    ''' File › User Management: the shared project set, a message sent to oneself and checked, the users' status report, a role
    ''' request from the preferences (File › Preferences › Request), Clear All and Disable (jobs 119-122a).
    ''' </summary>
    <Fact>
    Public Sub UserMessages_SentToOneself_AreShownOnce_RoleRequestReachesTheSupervisor()
        MainWindow.Run("Users", Async Function(f As frmMain)
                                    ' The project dialog that Set Project opens is answered with
                                    ' Open, making the workspace's project "Users" the shared one,
                                    ' as the wait below checks.
                                    MainWindow.Answer(Of frmProject)(Sub(d) d.btnOpen.PerformClick())
                                    MainWindow.Click(f.mnuUserProject)
                                    Await MainWindow.Until(Function() clsConnections.SharedProjectName = "Users")
                                    ' The message timer runs while a shared project is set;
                                    ' Disable at the end checks that it stops.
                                    Assert.True(f.MessageTimerEnabled)
                                    ' Both input boxes are titled Send Message and answers are
                                    ' taken in queue order: the first box gets the recipient (the
                                    ' login name, so oneself), the second the text.
                                    MainWindow.AnswerInputBox("Send Message", GetLoginName())
                                    MainWindow.AnswerInputBox("Send Message", "Meeting at noon")
                                    MainWindow.Click(f.mnuUserMsg)
                                    ' Checking twice shows each message is delivered once: the
                                    ' first check shows it, the second finds nothing new.
                                    MainWindow.Click(f.mnuUserCheck)
                                    MainWindow.Click(f.mnuUserCheck)
                                    Await MainWindow.Until(Function() MainWindow.Messages.Count >= 2)
                                    ' Indexes 0 and 1 are the two checks' boxes, since no other
                                    ' message was shown earlier in this run.
                                    Assert.Contains("Meeting at noon", MainWindow.Messages(0))
                                    Assert.Contains("There are no new messages.", MainWindow.Messages(1))
                                    ' Returns the status report's rows as "first second third"
                                    ' cell strings, skipping the grid's new-row line; the viewer's
                                    ' answer is queued before the click and closes it.
                                    Dim Users = Function()
                                                    Dim Rows As List(Of String) = Nothing
                                                    MainWindow.Answer(Of WRDB.Controls.frmTableViewer)(Sub(d)
                                                                                                           Rows = d.dgTable.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) $"{r.Cells(0).Value} {r.Cells(1).Value} {r.Cells(2).Value}").ToList
                                                                                                           d.Close()
                                                                                                       End Sub)
                                                    MainWindow.Click(f.mnuUserReport)
                                                    Return Rows
                                                End Function
                                    ' One row: the current user, active.
                                    Assert.Equal({$"{GetLoginName()} Active Users"}, Users())
                                    ' a user without a role on a project with a supervisor password asks the supervisor for one
                                    Project.Password = "secret"
                                    Project.SupervisorUserName = "boss"
                                    ' The preferences dialog is modal, so its buttons are pressed
                                    ' in a call posted to it: Request Role sends the request, then
                                    ' Cancel closes the dialog.
                                    MainWindow.Answer(Of frmPrefs)(Sub(d) d.BeginInvoke(Sub()
                                                                                             d.btnRequestRole.PerformClick()
                                                                                             d.btnCancel.PerformClick()
                                                                                         End Sub))
                                    MainWindow.Click(f.mnuFilePrefs)
                                    Await MainWindow.Until(Function() MainWindow.Messages.Any(Function(m) m.Contains("Your request has been sent to the Project Supervisor (boss).")))
                                    ' The request is stored in the project's Settings table under
                                    ' a key starting with the supervisor's name and a tab; exactly
                                    ' one such row must exist.
                                    Assert.Equal(1, CInt(Project.DB.ExecuteScalar($"SELECT COUNT(*) FROM {Project.FullTableName(clsProject.enumTableTypes.Settings)} WHERE KeyName LIKE 'boss{vbTab}%' AND Setting LIKE '%requests a user role for Project Users.'")))
                                    MainWindow.AnswerMessage(DialogResult.OK)
                                    ' Clear All asks for confirmation, answered OK just before,
                                    ' and leaves the report with no rows.
                                    MainWindow.Click(f.mnuUserClear)
                                    Assert.Empty(Users())
                                    MainWindow.AnswerMessage(DialogResult.OK)
                                    ' Disable, confirmed the same way, clears the shared project
                                    ' name and stops the message timer.
                                    MainWindow.Click(f.mnuUserDisable)
                                    Assert.Equal("", clsConnections.SharedProjectName)
                                    Assert.False(f.MessageTimerEnabled)
                                End Function)
    End Sub

    ''' <summary>Window menu (tile, cascade, arrange, close, close all), Customize Toolbar, the status bar's Cancel and Page Setup (jobs 123-125, 22).</summary>
    <Fact>
    Public Sub WindowToolbarCancelPageSetup_ActOnTheMainWindow()
        MainWindow.Run("Windows", Async Function(f As frmMain)
                                      BrowserTests.MakeWorking(("S1", "P1", #2020-01-01#, 1.5))
                                      ' A second working table gives two browser windows whose
                                      ' arrangement can be compared.
                                      Project.CreateTable(clsProject.enumTableTypes.Working, "W2")
                                      Await f.OpenDataTableAsync("W1", f.prog)
                                      Await f.OpenDataTableAsync("W2", f.prog)
                                      ' Children are sorted by caption so that indexes 0 and 1
                                      ' name the same windows after each arrangement.
                                      Dim Kids = Function() f.MdiChildren.OrderBy(Function(c) c.Text).ToArray
                                      ' Tiled vertically, the windows sit side by side (same top,
                                      ' different left); tiled horizontally they stack; cascaded,
                                      ' both coordinates differ.
                                      MainWindow.Click(f.mnuWindowTileVert)
                                      Assert.Equal(Kids()(0).Top, Kids()(1).Top)
                                      Assert.NotEqual(Kids()(0).Left, Kids()(1).Left)
                                      MainWindow.Click(f.mnuWindowTileHoriz)
                                      Assert.Equal(Kids()(0).Left, Kids()(1).Left)
                                      Assert.NotEqual(Kids()(0).Top, Kids()(1).Top)
                                      MainWindow.Click(f.mnuWindowCascade)
                                      Assert.NotEqual(Kids()(0).Top, Kids()(1).Top)
                                      Assert.NotEqual(Kids()(0).Left, Kids()(1).Left)
                                      ' Arrange has no visible effect to check; the click must
                                      ' only run without an error.
                                      MainWindow.Click(f.mnuWindowArrange)
                                      ' Page Setup: its dialog, or (with no printer installed, as here) the printing system's message
                                      Dim SetupShown As String = Nothing
                                      ' Answer(Of Form) matches any newly shown form, so the first
                                      ' one, the setup dialog or the printing system's message
                                      ' box, has its caption recorded and is cancelled.
                                      MainWindow.Answer(Of Form)(Sub(d)
                                                                     SetupShown = d.Text
                                                                     d.DialogResult = DialogResult.Cancel
                                                                 End Sub)
                                      MainWindow.Click(f.mnuFilePrintSetup)
                                      Await MainWindow.Until(Function() SetupShown IsNot Nothing)
                                      ' Print stays enabled while a browser window is active.
                                      Assert.True(f.mnuFilePrint.Enabled)
                                      ' Close shuts only the active child, leaving one.
                                      MainWindow.Click(f.mnuWindowClose1)
                                      Assert.Single(f.MdiChildren)
                                      MainWindow.Click(f.mnuWindowCloseAll)
                                      Assert.Empty(f.MdiChildren)
                                      Assert.False(f.mnuFilePrint.Enabled)     ' Print Selected Data prints the active browser's grid
                                      ' Customize Toolbar: an item unticked leaves the toolbar, ticked again comes back
                                      For Each Show In {False, True}
                                          MainWindow.Answer(Of WRDB.Controls.frmToolbar)(Sub(d)
                                                                                             ' The list's index is taken from the item's position
                                                                                             ' in tbMain, so the dialog is expected to list the
                                                                                             ' toolbar's items in the same order.
                                                                                             DirectCast(d.Controls.Find("lstToolbarButtons", True)(0), CheckedListBox).SetItemChecked(f.tbMain.Items.IndexOf(f.tbHelpContents), Show)
                                                                                             DirectCast(d.Controls.Find("btnClose", True)(0), Button).PerformClick()
                                                                                         End Sub)
                                          MainWindow.Click(f.mnuCustomize)
                                          Assert.Equal(Show, f.tbHelpContents.Available)
                                      Next
                                      ' Cancel on the status bar cancels the running task
                                      Using cts As New CancellationTokenSourceEx(f.Cancellation)
                                          ' Writing progress with True shows Cancel on the status
                                          ' bar; clicking it must request cancellation on the
                                          ' source linked to f.Cancellation and hide the label
                                          ' again.
                                          f.WriteProgress("Counting...", True)
                                          Assert.True(f.StatusCancel.Visible)
                                          MainWindow.Click(f.StatusCancel)
                                          Assert.True(cts.IsCancellationRequested)
                                          Assert.False(f.StatusCancel.Visible)
                                      End Using
                                  End Function)
    End Sub

    ''' <summary>
    ''' Help: the manual and Ask Using AI (no manual ships: the program's message), What's This, the outside documents, web site,
    ''' e-mail, Register and Version History (handed to the system's opener), Technical Support, Check for Updates (from an
    ''' update folder of this machine, as the preferences allow), About (jobs 108a, 126-131).
    ''' </summary>
    <Fact>
    Public Sub HelpMenu_EachItemReachesItsDocumentOrMessage()
        ' A unique empty folder under the temp folder: an update source with nothing in it, so the
        ' check finds no newer version.
        Dim UpdateDir As String = IO.Path.Combine(IO.Path.GetTempPath, $"wrdbupdates_{Guid.NewGuid:N}")
        IO.Directory.CreateDirectory(UpdateDir)
        MainWindow.Run("Help", Async Function(f As frmMain)
                                   ' No manual ships, so both items show the not-found message,
                                   ' the first two texts recorded.
                                   MainWindow.Click(f.mnuHelpContents)
                                   MainWindow.Click(f.mnuHelpAI)
                                   Assert.Contains("The help file for this topic (Contents) was not found", MainWindow.Messages(0))
                                   Assert.Contains("The help file for this topic (AI) was not found", MainWindow.Messages(1))
                                   MainWindow.Click(f.mnuHelpWhatsThis)
                                   ' Windows Forms shows the caption's Help button only with the
                                   ' Maximize and Minimize boxes off, hence the MaximizeBox check;
                                   ' a second click turns the mode off.
                                   Assert.True(f.HelpButton AndAlso f.mnuHelpWhatsThis.Checked AndAlso Not f.MaximizeBox)
                                   MainWindow.Click(f.mnuHelpWhatsThis)
                                   Assert.False(f.HelpButton OrElse f.mnuHelpWhatsThis.Checked)
                                   For Each Item In {f.mnuHelpReportBuilder, f.mnuHelpPowerBI, f.mnuHelpWeb, f.mnuHelpEMail, f.mnuHelpRegister, f.mnuHelpVersion}
                                       MainWindow.Click(Item)
                                   Next
                                   Await MainWindow.Until(Function() MainWindow.Opened.Length = 6)
                                   ' Of the six, one is a mailto link, one is the Version History
                                   ' file in a Help folder, and two open the web site's address.
                                   Assert.Single(MainWindow.Opened, Function(s) s.StartsWith("mailto:support@sampleeng.example"))
                                   Assert.EndsWith("Version History.txt", MainWindow.Opened.Single(Function(s) s.Contains("Help")))
                                   Assert.Equal(2, MainWindow.Opened.Count(Function(s) s = "http://www.wrdb.example"))
                                   MainWindow.Click(f.mnuHelpTechSupport)
                                   ' Technical Support shows a message box, the third text
                                   ' recorded.
                                   Assert.StartsWith("MessageBox: Technical Support:", MainWindow.Messages(2))
                                   ' The setting is kept and restored around the click so that
                                   ' later tests see the repository they expect.
                                   Dim Repository As String = ApplicationSettings.RepositoryLocation
                                   ApplicationSettings.RepositoryLocation = UpdateDir.Replace("/", "\")     ' a folder as the preferences write it (a "/" stands for a web address)
                                   MainWindow.Click(f.mnuHelpUpdates)
                                   ' The update check may end later than the click returns, so the
                                   ' fourth message is waited for.
                                   Await MainWindow.Until(Function() MainWindow.Messages.Count = 4)
                                   ApplicationSettings.RepositoryLocation = Repository
                                   Assert.Contains("No updates are available for this version", MainWindow.Messages(3))
                                   Dim About As String = Nothing
                                   MainWindow.Answer(Of frmAbout)(Sub(d)
                                                                      ' The About text is its top-level controls' texts
                                                                      ' joined by spaces; it must start with the program
                                                                      ' name and, on the next line, the main assembly's
                                                                      ' version.
                                                                      About = String.Join(" ", d.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                                                      d.Close()
                                                                  End Sub)
                                   MainWindow.Click(f.mnuHelpAbout)
                                   Assert.StartsWith($"WRDB{vbCrLf}Version {GetType(frmMain).Assembly.GetName.Version}", About)
                               End Function)
    End Sub

End Class
