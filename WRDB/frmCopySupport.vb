''' <summary>
''' Asks which support tables to copy from another project (frmMain's support-table copy): one
''' checked item per support table type from Stations up to Tracking, in enum order.
''' </summary>
Public Class frmCopySupport
    Inherits Form

    Friend WithEvents lstTable As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Select Support Tables to Copy"
        ClientSize = New Size(300, 360)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(lstTable)
        Controls.Add(pnl)
        AcceptButton = btnOK : CancelButton = btnCancel
        For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking - 1
            lstTable.Items.Add(t.ToString, True)
        Next
    End Sub

End Class
