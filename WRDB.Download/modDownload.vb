' Opens the modal download dialog, from Main with no project or from callers passing one, and
' shows any exception in the error form.
Option Strict Off
Option Explicit On

Imports WRDB.Controls
Imports WRDB.Data

Module modDownload
    Public Project As clsProject
    Public REGAPP As Object = "WRDBDownload"
    Public ProjectName As Object = ""
    Public DownloadForm As Form = Nothing


    <STAThread()> Public Sub Main()

        ShowDownload(Nothing)

        End

    End Sub

    Public Sub ShowDownload(ByVal Project As clsProject)
        Try

            Application.EnableVisualStyles()

            ' The Project parameter hides the module-level Project field, so that field is not
            ' used here.
            Dim dlg As New frmDownload(Project, clsProject.TempPathRoot)
            dlg.ShowDialog()

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

End Module
