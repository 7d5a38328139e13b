' Stand-in for the outside library Ookii.Dialogs.WinForms (not served here): only the types and members that the project's files call.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Ookii.Dialogs.WinForms

    ''' <summary>
    ''' Folder picker with the members the parts call; it hands on to the WinForms FolderBrowserDialog.
    ''' </summary>
    Public Class VistaFolderBrowserDialog
        Inherits Component

        Public Property Description As String = ""
        Public Property UseDescriptionForTitle As Boolean
        Public Property SelectedPath As String = ""
        Public Property ShowNewFolderButton As Boolean = True

        Public Function ShowDialog() As DialogResult
            Return ShowDialog(Nothing)
        End Function

        Public Function ShowDialog(owner As IWin32Window) As DialogResult
            Using dlg As New FolderBrowserDialog
                dlg.Description = Description
                dlg.SelectedPath = SelectedPath
                dlg.ShowNewFolderButton = ShowNewFolderButton
                Dim result As DialogResult = If(owner Is Nothing, dlg.ShowDialog(), dlg.ShowDialog(owner))
                If result = DialogResult.OK Then SelectedPath = dlg.SelectedPath
                Return result
            End Using
        End Function
    End Class

End Namespace
