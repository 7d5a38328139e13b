''' <summary>Help | About: the program's name, version and copyright.</summary>
Public Class frmAbout
    Inherits Form

    Public Sub New()
        Text = $"About {My.Application.Info.AssemblyName}"
        ClientSize = New Size(360, 150)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Dim lbl As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(12), .TextAlign = ContentAlignment.MiddleCenter,
                                   .Text = $"{My.Application.Info.AssemblyName}{vbCrLf}Version {My.Application.Info.Version}{vbCrLf}{vbCrLf}{My.Application.Info.Copyright}"}
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Controls.Add(lbl)
        Controls.Add(btnOK)
        ' OK is both the Accept and the Cancel button, so Enter and Esc both close the dialog with
        ' DialogResult.OK.
        AcceptButton = btnOK : CancelButton = btnOK
    End Sub

End Class
