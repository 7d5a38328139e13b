' Evaluates an expression by writing it as a "WScript.Echo" statement into a temporary VBScript
' file and running cscript hidden, with its output captured. The first line of standard output is
' the result. Any error text, or any exception, is shown in a message box, and the result is then
' an empty string.
Imports System.Windows.Forms
Imports WRDB.Data

Module modParameters
  Public Function Evaluate(Script As String) As String
    Using TempPath As New clsTempPath
      Dim vbsFile As String = IO.Path.Combine(TempPath.Path, "evaluate.vbs")
      Try
        ' A leading "=" is dropped, so "=1+2" is written as WScript.Echo 1+2 and the result is
        ' "3".
        If Script.StartsWith("=") Then
          Script = Script.Remove(0, 1)
        End If
        Dim sw As New IO.StreamWriter(vbsFile)
        sw.Write("WScript.Echo " & Script)
        sw.Close()
        Dim psi As New ProcessStartInfo
        psi.FileName = "cscript"
        psi.Arguments = $"""{vbsFile}"" //nologo"
        psi.UseShellExecute = False
        psi.WindowStyle = ProcessWindowStyle.Hidden
        psi.CreateNoWindow = True
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Using p As New Process
        p.StartInfo = psi
        p.Start()
        Dim standardOutput As IO.StreamReader = p.StandardOutput
        Dim standardError As IO.StreamReader = p.StandardError
        p.WaitForExit()
        ' Only the first echoed line is returned; any further lines are ignored.
        Dim output As String = standardOutput.ReadLine()
        Dim errors = standardError.ReadToEnd()
        standardOutput.Close()
        standardOutput.Dispose()
        standardError.Close()
        standardError.Dispose()
        If Not String.IsNullOrEmpty(errors) Then
          Throw New FormatException("Error occurred in this script command: " & Script & vbCrLf & vbCrLf & errors)
        Else
          Return output
        End If
        End Using
      Catch ex As Exception
        MessageBox.Show(ex.ToString)
        Return ""
      End Try
    End Using
  End Function
End Module
