''' <summary>
''' Asks for the name and type of a new import connection (frmImportScheduled.btnNew_Click).
''' </summary>
Public Class frmNewImport

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txtName.Text.Trim = "" Then Exit Sub
        txtName.Text = txtName.Text.Trim
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
