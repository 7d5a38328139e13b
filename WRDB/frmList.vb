''' <summary>
''' A list from which the user picks one or more items (saved calculations to delete, distinct field values
''' for the query assistant); the caller fills ListBox1, sets its SelectionMode and reads SelectedItems on OK.
''' </summary>
Public Class frmList
    Inherits Form

    Friend WithEvents ListBox1 As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Private ReadOnly btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Select from List"
        ClientSize = New Size(280, 320)
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        StartPosition = FormStartPosition.CenterParent
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(ListBox1)
        Controls.Add(pnl)
        AcceptButton = btnOK : CancelButton = btnCancel
    End Sub

    ''' <summary>A double-click picks the item under the mouse.</summary>
    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedItems.Count > 0 Then DialogResult = DialogResult.OK
    End Sub

End Class
