''' <summary>
''' Asks for the factor that turns map distances between the selected shapes' centroids into
''' profile distances, and the distance given to the first shape (OutputGraph reads both texts).
''' </summary>
Public Class frmGraphProfile

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
