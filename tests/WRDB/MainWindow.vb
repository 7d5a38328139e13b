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

    ''' <summary>The messages (MessageBox and frmError texts) that the program showed during the run.</summary>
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
            Seen.Clear()
            Messages.Clear()
        End SyncLock
        Dim err As Exception = Nothing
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
                    RemoveHandler Application.Idle, onIdle
                    RemoveHandler Application.ThreadException, AddressOf modWRDBClient.ThreadExceptionHandler
                    tmr.Dispose()
                    InvokeControl.SetValue(Nothing, Previous)
                    Marshal.Dispose()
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

    ''' <summary>Hands each newly shown dialog to the first answer that fits it; message boxes and error forms are recorded (unanswered ones closed).</summary>
    Private Shared Sub AnswerDialogs()
        Dim Forms = Application.OpenForms.Cast(Of Form).ToList
        ' a dialog is answered once no message box or note (shown by its Load, say) is open above it
        Dim MessageUp = Forms.Any(Function(x) x.Visible AndAlso (x.GetType.Name = "MessageBoxForm" OrElse TypeOf x Is WRDB.Controls.frmInfoMsg))
        For Each f As Form In Forms
            If Not f.Visible OrElse Answered.Contains(f) Then Continue For
            ' a form is answered from the tick after the one that first saw it shown (its modal loop has begun)
            If Seen.Add(f) Then Continue For
            Dim IsMessage As Boolean = f.GetType.Name = "MessageBoxForm"
            Dim IsError As Boolean = TypeOf f Is WRDB.Controls.frmError
            ' an information note (frmInfoMsg) is recorded and closed as a message box is
            Dim IsInfo As Boolean = TypeOf f Is WRDB.Controls.frmInfoMsg
            If IsInfo Then Messages.Add("InfoMsg: " & f.Text)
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
                a.Act(f)
            ElseIf IsMessage OrElse IsError OrElse IsInfo Then
                Answered.Add(f)
                f.DialogResult = DialogResult.Cancel
                If Not f.Modal Then f.Close()
            End If
        Next
    End Sub

End Class
