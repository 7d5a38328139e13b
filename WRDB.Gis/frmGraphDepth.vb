''' <summary>
''' Dialog whose OK and Cancel buttons set DialogResult to match and then close the form, so a
''' caller using ShowDialog can tell which button was pressed.
''' </summary>
Public Class frmGraphDepth

#Region "Form Methods"

#End Region

#Region "Form Event Handlers"

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

End Class
