Imports System.Collections.Concurrent
Imports System.Threading
Imports Xunit

''' <summary>
''' A UI thread for a test: an STA thread whose awaits come back to it (a synchronization context it
''' pumps along with the WinForms messages), as on the program's main thread.
''' </summary>
Public Class UiThread
    Inherits SynchronizationContext

    Private ReadOnly Posted As New ConcurrentQueue(Of Action)

    Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
        Posted.Enqueue(Sub() d(state))
    End Sub

    ''' <summary>
    ''' Runs body on a new UI thread, which keeps pumping until the task it returns ends; the task handed back
    ''' ends with it (a body may open a modal box before its first await: the caller can answer it).
    ''' </summary>
    Public Shared Function Start(Of T)(body As Func(Of Task(Of T))) As Task(Of T)
        Dim finished As New TaskCompletionSource(Of T)
        Dim th As New Thread(
            Sub()
                Dim ctx As New UiThread
                SynchronizationContext.SetSynchronizationContext(ctx)
                ' Mono's own WinForms context (installed by each new control unless this is off) posts to
                ' the one thread that first made it, which an earlier test may have ended
                Dim autoInstall = Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall
                Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
                Dim task As Task(Of T)
                Try
                    task = body()
                Catch ex As Exception
                    task = Global.System.Threading.Tasks.Task.FromException(Of T)(ex)
                End Try
                Dim a As Action = Nothing
                Do Until task.IsCompleted AndAlso ctx.Posted.IsEmpty
                    Windows.Forms.Application.DoEvents()
                    Do While ctx.Posted.TryDequeue(a)
                        ' An Async Sub handler's exception arrives here; it is reported, as the program's
                        ' thread handler would, instead of ending the test process.
                        Try
                            a()
                        Catch ex As Exception
                            Console.WriteLine($"UI thread: {ex.GetType().Name}: {ex.Message}")
                        End Try
                    Loop
                    Thread.Sleep(10)
                Loop
                Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = autoInstall
                If task.IsFaulted Then
                    finished.SetException(task.Exception.InnerExceptions)
                ElseIf task.IsCanceled Then
                    finished.SetCanceled()
                Else
                    finished.SetResult(task.Result)
                End If
            End Sub) With {.IsBackground = True}
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        Return finished.Task
    End Function

    Public Shared Function Wait(Of T)(task As Task(Of T), Optional seconds As Integer = 60) As T
        Assert.True(task.Wait(seconds * 1000), "timed out")
        Return task.Result
    End Function

End Class
