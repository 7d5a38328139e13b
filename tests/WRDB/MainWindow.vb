Imports System.Reflection
Imports System.Threading
Imports WRDB.Data
Imports Xunit

''' <summary>
''' The main window in a test, started as the program starts it (Sub Main → clsWRDB.ShowMainForm → frmMain, its Load and Shown)
''' on a new workspace whose one SQLite project is the last one used: menu items are clicked as a mouse clicks them,
''' and the dialogs that a job opens are answered by the test.
''' </summary>
Public NotInheritable Class MainWindow

    Private Shared ReadOnly Answers As New List(Of (Match As Func(Of Form, Boolean), Act As Action(Of Form)))
    Private Shared ReadOnly Answered As New HashSet(Of Form)
    Private Shared ReadOnly Seen As New HashSet(Of Form)

    ''' <summary>The messages (MessageBox and frmError texts, frmInfoMsg captions) that the program showed during the run.</summary>
    Public Shared ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Makes a workspace with project ProjectName (see ProjectTests.NewWorkspaceProject), starts the main window with
    ''' it open, runs body on the UI thread, then closes the window as File > Exit does. Any error that reaches the
    ''' program's exception handler fails the test. With ShowStartup the welcome screen opens first: answer it (Answer) before
    ''' Run; body then runs once no dialog is open.
    ''' </summary>
    Public Shared Sub Run(ProjectName As String, body As Func(Of frmMain, Task), Optional Seconds As Integer = 60, Optional ShowStartup As Boolean = False)
        ProjectTests.NewWorkspaceProject(ProjectName)
        DesktopOpener()
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowStartup, ShowStartup.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowGettingStarted, "False")
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowNewProject, "False")
        clsApplicationSettings.SetKey(modSettings.enumKey.LastProjectName, ProjectName)
        SyncLock Answers
            Answered.Clear()
            Seen.Clear()
            Messages.Clear()
        End SyncLock
        Dim err As Exception = Nothing
        Dim CrossThreadCheck As Boolean = Control.CheckForIllegalCrossThreadCalls     ' clsWRDB.ShowMainForm sets it: other tests' threads get it back
        Dim OpenBefore = Application.OpenForms.Cast(Of Form).ToList
        Dim th As New Thread(
            Sub()
                ' Mono's Windows Forms context posts to one control, made by the first thread that needed it (an
                ' earlier test's, maybe ended): here it is one of this thread's, so awaits come back to it.
                Dim Marshal As New Control
                Marshal.CreateControl()
                Dim h = Marshal.Handle
                Dim InvokeControl = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", BindingFlags.Static Or BindingFlags.NonPublic)
                InvokeControl.SetValue(Nothing, Marshal)
                Dim ctx As New WindowsFormsSynchronizationContext
                SynchronizationContext.SetSynchronizationContext(ctx)
                Dim started As Boolean = False
                Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler tmr.Tick, Sub()
                                         ' Mono's Form constructor leaves a Graphics of a window to the finalizer thread, and cairo's list of a
                                         ' screen's surfaces has no lock: young ones are finalized here, while this thread waits (README)
                                         GC.Collect(0)
                                         GC.WaitForPendingFinalizers()
                                         AnswerDialogs()
                                         ' the window is closed, but Mono may have posted the loop's quit to another thread's window: it is
                                         ' posted again, to this thread's
                                         If started AndAlso modWRDB.MainForm IsNot Nothing AndAlso modWRDB.MainForm.IsDisposed Then
                                             Dim Forms = GetType(Control).Assembly
                                             Forms.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.Static Or BindingFlags.NonPublic, Nothing, {GetType(IntPtr), Forms.GetType("System.Windows.Forms.Msg"), GetType(IntPtr), GetType(IntPtr)}, Nothing).
                                                 Invoke(Nothing, {Marshal.Handle, [Enum].ToObject(Forms.GetType("System.Windows.Forms.Msg"), &H12), IntPtr.Zero, IntPtr.Zero})
                                         End If
                                     End Sub
                tmr.Start()
                Dim onIdle As EventHandler =
                    Sub()
                        If started OrElse modWRDB.MainForm Is Nothing OrElse Not modWRDB.MainForm.Visible OrElse (ShowStartup AndAlso Application.OpenForms.Cast(Of Form).Any(Function(x) x.Modal)) Then Exit Sub
                        started = True
                        ' Mono's loop runs on past the main window's close until its quit comes, its thread's context still naming the
                        ' disposed window: a drop-down made meanwhile (by a graph window that a job still opens) asks it for its handle
                        AddHandler modWRDB.MainForm.Disposed, Sub(sender, e)
                                                                  Dim MWFThread = GetType(Application).GetNestedType("MWFThread", BindingFlags.NonPublic)
                                                                  Dim Context = CType(MWFThread.GetProperty("Context").GetValue(MWFThread.GetProperty("Current").GetValue(Nothing)), ApplicationContext)
                                                                  If Context?.MainForm Is sender Then Context.MainForm = Nothing
                                                              End Sub
                        ctx.Post(Async Sub()
                                     Try
                                         Await body(modWRDB.MainForm)
                                     Catch ex As Exception
                                         err = If(err, ex)
                                     End Try
                                     modWRDB.MainForm.Close()
                                 End Sub, Nothing)
                    End Sub
                AddHandler Application.Idle, onIdle
                ' Mono keeps the menu strip that has the keyboard in a static: one left by another thread would be touched from this one
                Dim KeyboardCapture = GetType(Application).GetField("keyboard_capture", BindingFlags.Static Or BindingFlags.NonPublic)
                KeyboardCapture?.SetValue(Nothing, Nothing)
                Try
                    modWRDB.MainForm = Nothing
                    modWRDBClient.Main()
                Catch ex As Exception
                    err = If(err, ex)
                Finally
                    ' modeless windows that outlive the main window (Mono doesn't close owned forms with their owner) go with this thread
                    ' and so do the answered dialogs that the program closed without disposing (Mono keeps their hidden X windows)
                    For Each Left As Form In Application.OpenForms.Cast(Of Form).Except(OpenBefore).Concat(Answered).Distinct.Where(Function(x) Not x.IsDisposed AndAlso Not x.InvokeRequired).ToList
                        Try : Left.Dispose() : Catch : End Try     ' (one made on another thread refuses: it goes with the process)
                    Next
                    ' so do the other windows this thread made (menu drop-downs...): X events of a window whose thread has
                    ' ended reach the next test's thread, where Sub Main's cross-thread check refuses them
                    Dim HwndType = GetType(Control).Assembly.GetType("System.Windows.Forms.Hwnd")
                    Dim Windows = TryCast(HwndType?.GetField("windows", BindingFlags.Static Or BindingFlags.NonPublic)?.GetValue(Nothing), Hashtable)
                    If Windows IsNot Nothing Then
                        Dim Mine As New List(Of Control)
                        SyncLock Windows
                            For Each hw In Windows.Values
                                Dim q = HwndType.GetField("queue", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(hw)
                                If q Is Nothing OrElse q.GetType.GetProperty("Thread").GetValue(q) IsNot Thread.CurrentThread Then Continue For
                                Dim c = Control.FromHandle(CType(HwndType.GetProperty("Handle").GetValue(hw), IntPtr))
                                If c IsNot Nothing AndAlso c IsNot Marshal AndAlso Not Mine.Contains(c) Then Mine.Add(c)
                            Next
                        End SyncLock
                        For Each c In Mine
                            Try : c.Dispose() : Catch : End Try
                        Next
                    End If
                    KeyboardCapture?.SetValue(Nothing, Nothing)
                    ' so does the graph window the program keeps for its next graph (its menus went with this thread's windows)
                    WRDB.Graph.modGraph.GraphForm = Nothing
                    RemoveHandler Application.Idle, onIdle
                    RemoveHandler Application.ThreadException, AddressOf modWRDBClient.ThreadExceptionHandler
                    tmr.Dispose()
                    ' Marshal stays, and stays the context's: an await that ends after this thread posts to it (a post to a
                    ' dead thread is dropped; to a control without a window it would end the process)
                    Control.CheckForIllegalCrossThreadCalls = CrossThreadCheck
                End Try
            End Sub) With {.IsBackground = True}
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        Dim Ended As Boolean = th.Join(Seconds * 1000)
        SyncLock Answers
            Answers.Clear()
        End SyncLock
        If Not Ended Then Throw New TimeoutException($"The main window was still open after {Seconds} s; open forms: {String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType.Name & "[" & String.Join(" ", f.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Where(Function(fi) GetType(Exception).IsAssignableFrom(fi.FieldType)).Select(Function(fi) fi.GetValue(f)?.ToString)) & "]"))}; messages: {String.Join(" | ", Messages)}")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        Dim Errors = Messages.Where(Function(m) m.StartsWith("frmError:")).ToList
        Assert.True(Errors.Count = 0, String.Join(" | ", Errors))
    End Sub

    Private Shared ReadOnly OpenedLog As String = IO.Path.Combine(IO.Path.GetTempPath, $"wrdbtest_opened_{Guid.NewGuid:N}.txt")

    ''' <summary>
    ''' The files and URLs the program handed to their associated program during the run (StartProcess). Mono opens them
    ''' through the desktop's xdg-open, which this machine lacks: a stand-in on the PATH notes them instead (and so the
    ''' files given to Notepad).
    ''' </summary>
    ''' <summary>Run with the machine's Python first on the PATH (/usr/bin's python3 has pandas; pyenv's, first here, has not).</summary>
    Public Shared Sub RunWithSystemPython(ProjectName As String, body As Func(Of frmMain, Task))
        DesktopOpener()     ' (first: its stand-ins' folder stays on the PATH given back)
        Dim PriorPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", String.Join(IO.Path.PathSeparator, {"/usr/bin"}.Concat(PriorPath.Split(IO.Path.PathSeparator).Where(Function(d) Not d.Contains(".pyenv")))))
        Try
            Run(ProjectName, body)
        Finally
            Environment.SetEnvironmentVariable("PATH", PriorPath)
        End Try
    End Sub

    Public Shared Function Opened() As String()
        Return If(IO.File.Exists(OpenedLog), IO.File.ReadAllLines(OpenedLog), {})
    End Function

    Friend Shared Sub DesktopOpener()
        IO.File.Delete(OpenedLog)
        Dim Folder As String = IO.Path.ChangeExtension(OpenedLog, Nothing)
        If IO.Directory.Exists(Folder) Then Return
        IO.Directory.CreateDirectory(Folder)
        Dim Script As String = IO.Path.Combine(Folder, "xdg-open")
        IO.File.WriteAllText(Script, $"#!/bin/sh{vbLf}echo ""$1"" >> '{OpenedLog}'{vbLf}")
        ' so does Notepad (saved items are edited in it), which makes the edit a test puts in WRDBTEST_EDIT (a sed expression)
        Dim Editor As String = IO.Path.Combine(Folder, "Notepad.exe")
        IO.File.WriteAllText(Editor, $"#!/bin/sh{vbLf}echo ""$*"" >> '{OpenedLog}'{vbLf}[ -z ""$WRDBTEST_EDIT"" ] || sed -i ""$WRDBTEST_EDIT"" ""$*""{vbLf}")
        Process.Start(New ProcessStartInfo("chmod", $"+x ""{Script}"" ""{Editor}""") With {.UseShellExecute = False}).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Folder & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>Clicks a menu or toolbar item as the mouse does: its Click, then its strip's ItemClicked and its owner's DropDownItemClicked.</summary>
    Public Shared Sub Click(item As ToolStripItem)
        Assert.True(item.Enabled, $"{item.Name} is disabled")
        ' (Mono raises a toolbar's ItemClicked only from the mouse, before the click; a drop-down's comes with the click)
        Dim Strip = item.GetCurrentParent
        If Strip IsNot Nothing AndAlso Not TypeOf Strip Is ToolStripDropDown Then GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Strip, {New ToolStripItemClickedEventArgs(item)})
        GetType(ToolStripItem).GetMethod("HandleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(item, {1, EventArgs.Empty})
    End Sub

    ''' <summary>The next form of type T that opens (a dialog, or a child window) is handed to act on the UI thread.</summary>
    Public Shared Sub Answer(Of T As Form)(act As Action(Of T))
        SyncLock Answers
            Answers.Add((Function(f) TypeOf f Is T, Sub(f) act(DirectCast(f, T))))
        End SyncLock
    End Sub

    ''' <summary>
    ''' The next form of type T that opens is handed to act, which awaits rather than pumps: an answer may start inside a
    ''' DoEvents of the program's own handler (a progress message), which a pumping wait would hold under it.
    ''' </summary>
    Public Shared Sub Answer(Of T As Form)(act As Func(Of T, Task))
        SyncLock Answers
            Answers.Add((Function(f) TypeOf f Is T,
                         Async Sub(f)
                             Try
                                 Await act(DirectCast(f, T))
                             Catch ex As Exception
                                 Failed(f, ex)
                             End Try
                         End Sub))
        End SyncLock
    End Sub

    ''' <summary>An answer that failed is recorded as an error and its dialog closed (Mono keeps a posted call's exception to itself).</summary>
    Private Shared Sub Failed(f As Form, ex As Exception)
        Messages.Add($"frmError: answering {f.GetType.Name}: {ex}")
        f.DialogResult = DialogResult.Cancel
        If Not f.Modal Then f.Close()
    End Sub

    ''' <summary>The next message box is answered with result.</summary>
    Public Shared Sub AnswerMessage(result As DialogResult)
        SyncLock Answers
            Answers.Add((Function(f) f.GetType.Name = "MessageBoxForm", Sub(f) f.DialogResult = result))
        End SyncLock
    End Sub

    ''' <summary>The next file dialog (Open or Save) is answered with FileName (and the file type FilterIndex, 1-based) and OK.</summary>
    Public Shared Sub AnswerFile(FileName As String, Optional FilterIndex As Integer = 0)
        SyncLock Answers
            Answers.Add((Function(f) f.GetType.FullName = "System.Windows.Forms.CommonDialog+DialogForm", Sub(f) FillFileDialog(f, FileName, FilterIndex)))
        End SyncLock
    End Sub

    ''' <summary>Answers f, the form of a shown file dialog (Open or Save), with FileName (and the file type FilterIndex, 1-based) and OK.</summary>
    Public Shared Async Sub FillFileDialog(f As Form, FileName As String, Optional FilterIndex As Integer = 0)
        ' as the user types the name and clicks Open/Save, once the folder is listed (Mono's lister
        ' thread fails when the dialog closes under it)
        Dim dlg = DirectCast(f.GetType.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), FileDialog)
        Dim NonPublic = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim vfs = GetType(Control).Assembly.GetType("System.Windows.Forms.MWFFileView").GetField("vfs", NonPublic).GetValue(GetType(FileDialog).GetField("mwfFileView", NonPublic).GetValue(dlg))
        Dim Lister = vfs.GetType.GetField("worker", NonPublic)
        Dim Listed = Function() Until(Function() Lister.GetValue(vfs) IsNot Nothing AndAlso Not CType(Lister.GetValue(vfs), Thread).IsAlive)
        Await Listed()
        If FilterIndex > 0 Then DirectCast(GetType(FileDialog).GetField("fileTypeComboBox", NonPublic).GetValue(dlg), ComboBox).SelectedIndex = FilterIndex - 1
        Await Listed()      ' the folder is listed again for the file type
        DirectCast(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg), ComboBox).Text = FileName
        GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dlg, {dlg, EventArgs.Empty})
    End Sub

    ''' <summary>The next folder dialog (FolderBrowserDialog) is answered with Folder and OK.</summary>
    Public Shared Sub AnswerFolder(Folder As String)
        Dim Owner = Function(f As Form) TryCast(f.GetType.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f), FolderBrowserDialog)
        SyncLock Answers
            Answers.Add((Function(f) Owner(f) IsNot Nothing,
                         Sub(f)
                             Owner(f).SelectedPath = Folder
                             f.DialogResult = DialogResult.OK
                         End Sub))
        End SyncLock
    End Sub

    ''' <summary>The next InputBox titled Title (a plain Form under Mono) is answered with Text and OK.</summary>
    Public Shared Sub AnswerInputBox(Title As String, Text As String)
        SyncLock Answers
            Answers.Add((Function(f) f.GetType Is GetType(Form) AndAlso f.Text = Title,
                         Sub(f)
                             f.Controls.OfType(Of TextBox).Single.Text = Text
                             f.DialogResult = DialogResult.OK
                         End Sub))
        End SyncLock
    End Sub

    ''' <summary>Waits (letting the UI thread run) until condition holds; fails after Seconds.</summary>
    Public Shared Async Function Until(condition As Func(Of Boolean), Optional Seconds As Integer = 60, Optional What As String = "Condition") As Task
        Dim Limit = Date.Now.AddSeconds(Seconds)
        Do Until condition()
            If Date.Now > Limit Then Throw New TimeoutException($"{What} not met in {Seconds} s; messages: {String.Join(" | ", Messages)}")
            Await Task.Delay(50)
        Loop
    End Function

    ''' <summary>The open form (child window or dialog) of type T, or Nothing.</summary>
    Public Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) Not x.InvokeRequired)    ' not one that another test left on its thread
    End Function

    ''' <summary>Hands each newly shown dialog to the first answer that fits it; message boxes, error forms and info messages are recorded (unanswered ones closed; info messages with OK).</summary>
    Private Shared Sub AnswerDialogs()
        Dim Forms = Application.OpenForms.Cast(Of Form).ToList
        ' a dialog is answered once no message box or note (shown by its Load, say) is open above it
        Dim MessageUp = Forms.Any(Function(x) x.Visible AndAlso (x.GetType.Name = "MessageBoxForm" OrElse TypeOf x Is WRDB.Controls.frmInfoMsg))
        For Each f As Form In Forms
            If Not f.Visible OrElse Not f.Enabled OrElse Answered.Contains(f) Then Continue For ' a form under a modal dialog waits for it to close
            ' a form is answered from the tick after the one that first saw it shown (its modal loop has begun)
            If Seen.Add(f) Then Continue For
            Dim IsMessage As Boolean = f.GetType.Name = "MessageBoxForm"
            Dim IsError As Boolean = TypeOf f Is WRDB.Controls.frmError
            Dim IsInfo As Boolean = TypeOf f Is WRDB.Controls.frmInfoMsg
            If IsInfo Then Messages.Add("frmInfoMsg: " & f.Text)
            If IsMessage Then Messages.Add("MessageBox: " & f.Text & ": " & CStr(f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f)))
            If IsError Then Messages.Add("frmError: " & String.Join(" ", f.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Append(c)).Select(Function(c) c.Text)))
            If MessageUp AndAlso Not (IsMessage OrElse IsError OrElse IsInfo) Then Continue For
            Dim a As (Match As Func(Of Form, Boolean), Act As Action(Of Form))
            SyncLock Answers
                a = Answers.FirstOrDefault(Function(x) x.Match(f))
                If a.Act IsNot Nothing Then Answers.Remove(a)
            End SyncLock
            If a.Act IsNot Nothing Then
                Answered.Add(f)
                ' posted, so the timer (which Mono doesn't fire again inside its own Tick) answers the dialogs that the act opens
                f.BeginInvoke(Sub()
                                  Try
                                      a.Act(f)
                                  Catch ex As Exception
                                      Failed(f, ex)
                                  End Try
                              End Sub)
            ElseIf IsMessage OrElse IsError OrElse IsInfo Then
                Answered.Add(f)
                f.DialogResult = If(IsInfo, DialogResult.OK, DialogResult.Cancel)
                If Not f.Modal Then f.Close()
            End If
        Next
    End Sub

End Class
