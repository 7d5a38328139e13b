' Two side-by-side lists let the user pick a first and a second series. The OK handler closes the
' dialog with OK only when both lists have a selection; otherwise it warns and the dialog stays
' open. The lists and info label are Friend fields, so other code in the assembly can fill them
' and read the chosen indexes.
Imports WRDB.Data
''' <summary>Picks the two series to add or subtract.</summary>
Public Class frmSelect2Series
    Inherits Form

    Friend lstSeries1 As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Friend lstSeries2 As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    ''' <summary>
    ''' The fixed 110-pixel height keeps room for several lines of text above the lists.
    ''' </summary>
    Friend lblInfo As New Label With {.Dock = DockStyle.Top, .Height = 110}
    Friend WithEvents btnOK As New Button With {.Text = "&OK", .AutoSize = True}
    Friend WithEvents btnCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Sub New()
        ' Row 0 auto-sizes to fit the two captions, and row 1 gives the lists all the remaining
        ' height. The two columns split the width evenly.
        Dim lists As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 2}
        lists.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50)) : lists.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        lists.RowStyles.Add(New RowStyle(SizeType.AutoSize)) : lists.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        lists.Controls.Add(New Label With {.Text = "First series:", .AutoSize = True}, 0, 0)
        lists.Controls.Add(New Label With {.Text = "Second series:", .AutoSize = True}, 1, 0)
        lists.Controls.Add(lstSeries1, 0, 1) : lists.Controls.Add(lstSeries2, 1, 1)
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        pnl.Controls.AddRange({btnCancel, btnOK})
        ' The bottom panel is added last, so it docks first. The top label docks next, and the
        ' lists fill whatever is left between them.
        Controls.Add(lists)
        Controls.Add(lblInfo)
        Controls.Add(pnl)
        ClientSize = New Size(520, 380)
        AcceptButton = btnOK
        CancelButton = btnCancel
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' A SelectedIndex of -1 means nothing is chosen in that list. Returning leaves
        ' DialogResult unset, so the dialog stays open.
        If lstSeries1.SelectedIndex = -1 OrElse lstSeries2.SelectedIndex = -1 Then WarningMsg("Select a series in each list.", "", Nothing, False, "WRDB Warning") : Return
        DialogResult = DialogResult.OK
    End Sub

End Class
