''' <summary>
''' Simple form to ask user for calculation method.
''' </summary>
Public Class frmCalcAvgMinMax

    ''' <summary>
    ''' Setting DialogResult to Cancel lets the caller of ShowDialog tell that no calculation method
    ''' was chosen.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns OK so the caller reads the chosen calculation method from this form's controls.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
