' Login dialog for a password-protected project. On load it shows the project name in the info
' text, focuses the password box and restores the window's saved position. Both buttons simply
' close the form, and closing it saves the position.
Imports WRDB.Data

Public Class frmLogin

    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Rescales the control images for the current DPI before the form is shown.
        AdjustControlImagesDpiScale(Me)

        ' set controls default values
        lblInfo.Text = $"This WRDB Project ({Project.Name}) is password protected. To prevent unauthorized changes to the Project, you must enable Supervisor mode by providing the correct password before continuing. You will then remain logged in as a Supervisor for the duration of this session."

        ' set form location
        Me.ActiveControl = txtPassword
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
    End Sub

    ''' <summary>
    ''' The position is saved under the same "WRDB6" key that the load handler restores from, so the
    ''' two keys must be changed together.
    ''' </summary>
    Private Sub frmLogin_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' save window location
        SaveWindowPos("WRDB6", Me)
    End Sub

End Class
