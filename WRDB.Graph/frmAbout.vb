''' <summary>About WRDB Graph: program name, version and copyright of this assembly.</summary>
Public Class frmAbout
    Inherits Form

    ''' <summary>
    ''' Because DialogResult is OK, clicking the button closes the form when it is shown with
    ''' ShowDialog, with no Click handler needed.
    ''' </summary>
    Friend WithEvents btnOK As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK, .AutoSize = True, .Dock = DockStyle.Bottom}

    Public Sub New()
        Dim info = My.Application.Info
        ' The label is added before the button, so it fills only the space left above the
        ' bottom-docked button.
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
            .Text = $"{info.Title}{vbCrLf}Version {info.Version}{vbCrLf}{info.Copyright}{vbCrLf}{info.Description}"})
        Text = "About " & info.Title
        Controls.Add(btnOK)
        ClientSize = New Size(360, 180)
        ' Pressing Enter clicks OK.
        AcceptButton = btnOK
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
    End Sub

End Class
