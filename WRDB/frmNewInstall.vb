' Shows an install-choice dialog, appending the current workspace path to both option labels on
' load, and closes with OK or Cancel as the DialogResult for the caller.
Imports WRDB.Data

Public Class frmNewInstall

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmNewInstall_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'modify radio button text to include workspace path (probably the My Documents folder, but maybe not)
        optInstall.Text = optInstall.Text & ApplicationSettings.WorkspacePath.Replace(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "<My Documents>")
        ' A path outside the My Documents folder is shown unchanged; inside it, that folder prefix
        ' becomes <My Documents>.
        optBrowse.Text = optBrowse.Text & "; the current directory is: " & ApplicationSettings.WorkspacePath.Replace(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "<My Documents>")
    End Sub
End Class
