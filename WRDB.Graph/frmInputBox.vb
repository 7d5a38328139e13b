''' <summary>
''' Modal text prompt: the shared ShowInputBox builds a form, fills in the prompt, title and default
''' text, waits while it is shown, then returns the typed text only after OK, otherwise an empty
''' string. Ctrl+Enter in the response box works as OK.
''' </summary>
Public Class frmInputBox
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public Shared Function ShowInputBox(ByVal Prompt As String, Optional Title As String = "", Optional DefaultResponse As String = "") As String
        Dim resp As String

        Dim m As New frmInputBox
        m.lblPrompt.Text = Prompt
        If Title = "" Then
            m.Text = Application.ProductName
        Else
            m.Text = Title
        End If
        m.txtResponse.Text = DefaultResponse
        m.txtResponse.Focus()

        If m.ShowDialog = DialogResult.OK Then
            resp = m.txtResponse.Text
        Else
            ' Cancel and closing the window both land here, so callers cannot tell them from an
            ' empty answer.
            resp = ""
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        m.Dispose()
        Return resp
    End Function

    Private Sub txtResponse_KeyDown(sender As Object, e As KeyEventArgs) Handles txtResponse.KeyDown
        If e.KeyCode = Keys.Enter And e.Control = True Then
            Me.btnOK.PerformClick()
        End If
    End Sub
End Class
