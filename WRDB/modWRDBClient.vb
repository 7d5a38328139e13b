Imports System.Text
Imports System.Threading
Imports WRDB.Data
Imports WRDB.Graph

Module modWRDBClient

    <STAThread>
    Public Sub Main()

        ' Without this provider, legacy code pages are unavailable through Encoding.GetEncoding on
        ' .NET and requesting them throws.
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)

        ' These settings must be applied before any window is created.
        ' SetCompatibleTextRenderingDefault throws if one already exists.
        ' .NET Framework has no Application.SetHighDpiMode, so the DPI mode is left to the system.
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        MainWRDB = New clsWRDB
        modSettings.ApplicationSettings.LoadSettings()
        MainWRDB.ShowMainForm()

    End Sub

    ''' <summary>
    ''' This handles exceptions (unhandled exceptions for the UI thread)
    ''' </summary>
    Friend Sub ThreadExceptionHandler(sender As Object, t As ThreadExceptionEventArgs)
        MainForm.HandleException(t.Exception)
    End Sub

    ''' <summary>
    ''' This handles exceptions (unhandled exceptions for User threads)
    ''' </summary>
    Friend Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' ExceptionObject is typed as Object, so it is cast before being passed on.
        MainForm.HandleException(CType(e.ExceptionObject, Exception))
    End Sub

End Module
