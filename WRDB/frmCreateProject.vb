' Dialog for naming a new project: OK or Cancel sets DialogResult and closes the form, and the
' name and description boxes capitalize their first character.
Imports WRDB.Controls.modHelp

Public Class frmCreateProject

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    'upper case
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtProjectName.TextChanged, txtDescription.TextChanged
        Dim Txt As TextBox = CType(sender, TextBox)
        ' Only a one-character text is changed, so later edits and multi-character pastes keep
        ' their case; SelectionStart puts the caret back after the letter, since assigning Text
        ' moves it.
        If Txt.Text.Length = 1 Then
            Txt.Text = Txt.Text.ToUpper
            Txt.SelectionStart = 1
        End If
    End Sub


    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDBHelp, enumHelpTopics.CreateProject)
    End Sub

    Private Sub frmCreateProject_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AdjustControlImagesDpiScale(Me)
    End Sub
End Class
