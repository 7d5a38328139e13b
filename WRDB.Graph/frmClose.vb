''' <summary>Picks one or more of the open tables (to close, or the one to replace).</summary>
Public Class frmClose
    Inherits Form

    ''' <summary>
    ''' MultiExtended allows Shift-click and Ctrl-click, so several tables can be chosen at once.
    ''' </summary>
    Friend WithEvents lstTables As New ListBox With {.Dock = DockStyle.Fill, .SelectionMode = SelectionMode.MultiExtended, .IntegralHeight = False}
    Friend WithEvents btnSelectAll As New Button With {.Text = "Select &All", .AutoSize = True}
    Friend WithEvents btnOK As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK, .AutoSize = True}
    Friend WithEvents btnCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Sub New()
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        ' RightToLeft flow puts Cancel at the far right, with OK and then Select All to its left.
        pnl.Controls.AddRange({btnCancel, btnOK, btnSelectAll})
        Controls.Add(lstTables)
        Controls.Add(pnl)
        Text = "Close Tables or Files"
        ClientSize = New Size(400, 300)
        AcceptButton = btnOK
        CancelButton = btnCancel
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
    End Sub

    ''' <summary>
    ''' Each index is selected in turn. An empty list skips the loop.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To lstTables.Items.Count - 1
            lstTables.SetSelected(i, True)
        Next
    End Sub

    ''' <summary>
    ''' Double-clicking acts as OK. The button's DialogResult closes the form with the OK result.
    ''' </summary>
    Private Sub lstTables_DoubleClick(sender As Object, e As EventArgs) Handles lstTables.DoubleClick
        btnOK.PerformClick()
    End Sub

End Class
