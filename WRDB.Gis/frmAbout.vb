' About dialog that, on load, fills its caption and labels from the running assembly's name,
' version and file timestamp, and offers buttons to close or launch the Windows system information
' tool. The system-info button goes through StartSysInfo, which checks that the tool exists before
' starting it.
Imports System.Reflection
Imports System.IO

Public Class frmAbout
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub cmdSysInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSysInfo.Click
        StartSysInfo()
    End Sub

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim W As Assembly = Assembly.GetExecutingAssembly()
        Me.Text = String.Format("About {0} {1}", W.GetName.Name, W.GetName.Version.ToString(2))
        lblTitle.Text = W.GetName.Name
        ' The build date is the assembly file's last write time, shown in the current culture's
        ' short date-time format.
        lblVersion.Text = String.Format("Version: {0}; Build Date: {1:g}", W.GetName.Version.ToString(4), File.GetLastWriteTime(W.Location))
        lblDescription.Text = "This program was developed to display data from a variety of database files to assist in data analysis and model calibration. It was developed by Alex " & vbCrLf &
            "Sample Doe, PhD, PE, of Sample Engineering, LLC, Springfield, Exampleland." & vbCrLf & vbCrLf &
            "The project was sponsored by the Example State Agency with significant technical guidance by Dr. Pat Roe. It was funded by the U.S. Environmental Protection Agency, Region IV, Example City."
        lblDisclaimer.Text = "The user is responsible for verifying the correctness and applicability of all model inputs and results."

    End Sub
    Sub StartSysInfo()
        Dim CMD As String = System.Environment.GetFolderPath(Environment.SpecialFolder.System) & "\MSINFO32.EXE"
        If My.Computer.FileSystem.FileExists(CMD) Then
            ' Shell starts the tool minimized with focus and returns without waiting for it.
            Call Shell(CMD, AppWinStyle.MinimizedFocus)
        Else
            ' The exception carries the path that was checked and is not caught within this form.
            Throw New FileNotFoundException("File not found.", CMD)
        End If
    End Sub

End Class
