Imports System.IO
Imports System.Threading
Imports Xunit
Imports WRDB.Data
Imports WRDB.Tasks

Namespace Tasks

    ''' <summary>
    ''' A temporary workspace holding one SQLite project ("TasksTest", Working table Data1), and
    ''' WRDB Tasks settings that are removed again afterwards.
    ''' </summary>
    Friend Class TasksWorkspace
        Implements IDisposable

        Public Const ProjectName As String = "TasksTest"
        Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath, $"wrdbtasks_{Guid.NewGuid:N}")

        Public Sub New()
            Directory.CreateDirectory(Folder)
            Try : DeleteSetting(REGAPP) : Catch : End Try
            modSettings.ApplicationSettings.SetTempWorkspacePath(Folder)
            clsConnections.ResetProjectList()
            LogFile = Path.Combine(Folder, "WRDBTasks.log")
            ' No progress window (its Load turns on Mono's cross-thread check for every thread).
            HideProgress = True
            Using p As New clsProject
                p.CreateTempProject(clsDB.enumDBType.SQLite, Path.Combine(Folder, "tasks.sdb"))
                p.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
                p.DB.CreateDatabase("")
                p.CreateTable(clsProject.enumTableTypes.Working, "Data1")
                For Each t In {clsProject.enumTableTypes.Stations, clsProject.enumTableTypes.PCodes, clsProject.enumTableTypes.QCodes,
                               clsProject.enumTableTypes.Validation, clsProject.enumTableTypes.Journal, clsProject.enumTableTypes.Tracking}
                    p.CreateTable(t)
                Next
            End Using
            Dim ini As New clsIniFile(clsConnections.GetIniFileName, True)
            ini.SetKeyText(ProjectName, "DatabaseType", clsDB.enumDBType.SQLite.ToString, "alwayscreate")
            ini.SetKeyText(ProjectName, "DataSource", Path.Combine(Folder, "tasks.sdb"), "alwayscreate")
            ini.Save("")
        End Sub

        Public Function Records(Optional Where As String = "") As List(Of clsDataRecord)
            Using p As New clsProject(ProjectName)
                Using tbl As New clsWRDBTable(p, "Data1")
                    Return tbl.SelectRecords(Where)
                End Using
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Try : DeleteSetting(REGAPP) : Catch : End Try
            modSettings.ApplicationSettings.SetTempWorkspacePath(Nothing)
            clsConnections.ResetProjectList()
            Global.System.Data.SQLite.SQLiteConnection.ClearAllPools()
            Try : Directory.Delete(Folder, True) : Catch : End Try
        End Sub
    End Class

    Friend Module TasksUi

        ''' <summary>
        ''' Posts to the UI thread through a control made there; it replaces WinForms' own context on
        ''' that thread (Mono's posts through one control made by the first thread that used
        ''' WinForms, which may be gone).
        ''' </summary>
        Private Class ControlContext
            Inherits SynchronizationContext
            Private ReadOnly Ctl As Control
            Public Sub New(c As Control)
                Ctl = c
            End Sub
            Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
                Ctl.BeginInvoke(d, state)
            End Sub
            Public Overrides Sub Send(d As SendOrPostCallback, state As Object)
                Ctl.Invoke(d, state)
            End Sub
            Public Overrides Function CreateCopy() As SynchronizationContext
                Return Me
            End Function
        End Class

        Private UiContext As SynchronizationContext

        Private ReadOnly Jobs As New Concurrent.BlockingCollection(Of Action)

        ''' <summary>
        ''' Runs the job on one STA thread, kept for all the tests (the tray program's timer stays with
        ''' the thread that made it). The thread pumps messages only while a job runs: Mono's X11 driver
        ''' is not safe with two threads pumping at once.
        ''' </summary>
        Friend Sub RunOnUiThread(Job As Func(Of Task))
            If UiContext Is Nothing Then
                Dim ready As New ManualResetEvent(False)
                Dim t As New Thread(Sub()
                                        WindowsFormsSynchronizationContext.AutoInstall = False
                                        ' Mono parks new controls in a window of the first WinForms
                                        ' thread, which this check would refuse.
                                        Control.CheckForIllegalCrossThreadCalls = False
                                        Dim ctl As New Control
                                        ctl.CreateControl()
                                        UiContext = New ControlContext(ctl)
                                        SynchronizationContext.SetSynchronizationContext(UiContext)
                                        ready.Set()
                                        For Each a In Jobs.GetConsumingEnumerable()
                                            a()
                                        Next
                                    End Sub) With {.IsBackground = True}
                t.SetApartmentState(ApartmentState.STA)
                t.Start()
                ready.WaitOne()
            End If
            Dim done As New TaskCompletionSource(Of Boolean)
            Jobs.Add(Sub()
                         ' Other tests' threads may have turned WinForms' own context back on in between
                         WindowsFormsSynchronizationContext.AutoInstall = False
                         SynchronizationContext.SetSynchronizationContext(UiContext)
                         Dim running As Task
                         Try
                             running = Job()
                         Catch ex As Exception
                             running = Task.FromException(ex)
                         End Try
                         Do Until running.IsCompleted
                             Application.DoEvents()
                             Thread.Sleep(5)
                         Loop
                         Application.DoEvents()
                         If running.IsFaulted Then done.SetException(running.Exception.InnerExceptions) Else done.SetResult(True)
                     End Sub)
            Assert.True(done.Task.Wait(120000), "timed out")
        End Sub

    End Module

End Namespace
