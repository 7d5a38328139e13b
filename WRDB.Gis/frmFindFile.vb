''' <summary>
''' Asks which of several found copies of a layer file to use (FindFile fills the paths and reads
''' the checked button and chkDontDisplay).
''' </summary>
Public Class frmFindFile

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
