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

    ''' <summary>The messages (MessageBox and frmError texts, frmInfoMsg captions) that the program showed during the run.</summary>
    Public Shared ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Makes a workspace with project ProjectName (see ProjectTests.NewWorkspaceProject), starts the main window with
    ''' it open, runs body on the UI thread, then closes the window as File > Exit does. Any error that reaches the
    ''' program's exception handler fails the test.
    ''' </summary>
    Public Shared Sub Run(ProjectName As String, body As Func(Of frmMain, Task), Optional Seconds As Integer = 60)
        ProjectTests.NewWorkspaceProject(ProjectName)
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowStartup, "False")
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowGettingStarted, "False")
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowNewProject, "False")
        clsApplicationSettings.SetKey(modSettings.enumKey.LastProjectName, ProjectName)
        SyncLock Answers
            Answers.Clear()
            Answered.Clear()
            Messages.Clear()
        End SyncLock
        Dim err As Exception = Nothing
        Dim CrossThreadCheck As Boolean = Control.CheckForIllegalCrossThreadCalls     ' clsWRDB.ShowMainForm sets it: other tests' threads get it back
        Dim th As New Thread(
            Sub()
                ' Mono's Windows Forms context posts to one control, made by the first thread that needed it (an
                ' earlier test's, maybe ended): here it is one of this thread's, so awaits come back to it.
                Dim Marshal As New Control
                Marshal.CreateControl()
                Dim h = Marshal.Handle
                Dim InvokeControl = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", BindingFlags.Static Or BindingFlags.NonPublic)
                Dim Previous = InvokeControl.GetValue(Nothing)
                InvokeControl.SetValue(Nothing, Marshal)
                Dim ctx As New WindowsFormsSynchronizationContext
                SynchronizationContext.SetSynchronizationContext(ctx)
                Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler tmr.Tick, Sub() AnswerDialogs()
                tmr.Start()
                Dim started As Boolean = False
                Dim onIdle As EventHandler =
                    Sub()
                        If started OrElse modWRDB.MainForm Is Nothing OrElse Not modWRDB.MainForm.Visible Then Exit Sub
                        started = True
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
                Try
                    modWRDB.MainForm = Nothing
                    modWRDBClient.Main()
                Catch ex As Exception
                    err = If(err, ex)
                Finally
                    ' modeless windows that outlive the main window (Mono doesn't close owned forms with their owner) go with this thread
                    For Each Left As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) Not x.InvokeRequired).ToList
                        Left.Dispose()
                    Next
                    RemoveHandler Application.Idle, onIdle
                    RemoveHandler Application.ThreadException, AddressOf modWRDBClient.ThreadExceptionHandler
                    tmr.Dispose()
                    InvokeControl.SetValue(Nothing, Previous)
                    Marshal.Dispose()
                    Control.CheckForIllegalCrossThreadCalls = CrossThreadCheck
                End Try
            End Sub) With {.IsBackground = True}
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        If Not th.Join(Seconds * 1000) Then Throw New TimeoutException($"The main window was still open after {Seconds} s; open forms: {String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType.Name))}; messages: {String.Join(" | ", Messages)}")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        Dim Errors = Messages.Where(Function(m) m.StartsWith("frmError:")).ToList
        Assert.True(Errors.Count = 0, String.Join(" | ", Errors))
    End Sub

    ''' <summary>Clicks a menu or toolbar item as the mouse does: its Click, then its strip's ItemClicked and its owner's DropDownItemClicked.</summary>
    Public Shared Sub Click(item As ToolStripItem)
        Assert.True(item.Enabled, $"{item.Name} is disabled")
        GetType(ToolStripItem).GetMethod("HandleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(item, {1, EventArgs.Empty})
    End Sub

    ''' <summary>The next form of type T that opens (a dialog, or a child window) is handed to act on the UI thread.</summary>
    Public Shared Sub Answer(Of T As Form)(act As Action(Of T))
        SyncLock Answers
            Answers.Add((Function(f) TypeOf f Is T, Sub(f) act(DirectCast(f, T))))
        End SyncLock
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
            Answers.Add((Function(f) f.GetType.FullName = "System.Windows.Forms.CommonDialog+DialogForm",
                         Sub(f)
                             ' as the user types the name and clicks Open/Save
                             Dim dlg = DirectCast(f.GetType.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), FileDialog)
                             If FilterIndex > 0 Then DirectCast(GetType(FileDialog).GetField("fileTypeComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg), ComboBox).SelectedIndex = FilterIndex - 1
                             DirectCast(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg), ComboBox).Text = FileName
                             GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dlg, {dlg, EventArgs.Empty})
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
    Public Shared Async Function Until(condition As Func(Of Boolean), Optional Seconds As Integer = 60) As Task
        Dim Limit = Date.Now.AddSeconds(Seconds)
        Do Until condition()
            If Date.Now > Limit Then Throw New TimeoutException($"Condition not met in {Seconds} s; messages: {String.Join(" | ", Messages)}")
            Await Task.Delay(50)
        Loop
    End Function

    ''' <summary>The open form (child window or dialog) of type T, or Nothing.</summary>
    Public Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).FirstOrDefault
    End Function

    ''' <summary>Hands each newly shown dialog to the first answer that fits it; message boxes, error forms and info messages are recorded (unanswered ones closed; info messages with OK).</summary>
    Private Shared Sub AnswerDialogs()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible OrElse Not f.Enabled OrElse Answered.Contains(f) Then Continue For ' a form under a modal dialog waits for it to close
            Dim IsMessage As Boolean = f.GetType.Name = "MessageBoxForm"
            Dim IsError As Boolean = TypeOf f Is WRDB.Controls.frmError
            Dim IsInfo As Boolean = TypeOf f Is WRDB.Controls.frmInfoMsg
            If IsInfo Then Messages.Add("frmInfoMsg: " & f.Text)
            If IsMessage Then Messages.Add("MessageBox: " & f.Text & ": " & CStr(f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f)))
            If IsError Then Messages.Add("frmError: " & String.Join(" ", f.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Append(c)).Select(Function(c) c.Text)))
            Dim a As (Match As Func(Of Form, Boolean), Act As Action(Of Form))
            SyncLock Answers
                a = Answers.FirstOrDefault(Function(x) x.Match(f))
                If a.Act IsNot Nothing Then Answers.Remove(a)
            End SyncLock
            If a.Act IsNot Nothing Then
                Answered.Add(f)
                ' posted, so the timer (which Mono doesn't fire again inside its own Tick) answers the dialogs that the act opens
                f.BeginInvoke(a.Act, f)
            ElseIf IsMessage OrElse IsError OrElse IsInfo Then
                Answered.Add(f)
                f.DialogResult = If(IsInfo, DialogResult.OK, DialogResult.Cancel)
                If Not f.Modal Then f.Close()
            End If
        Next
    End Sub

End Class
