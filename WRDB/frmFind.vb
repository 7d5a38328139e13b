''' <summary>
''' Edit | Find: finds text in the cells of a browser grid, from the cell after the current one, and
''' makes the cell found current.
''' </summary>
Public Class frmFind
    Inherits Form

    ''' <summary>The grid searched.</summary>
    Friend Property dgv As DataGridView

    Private ReadOnly txtFind As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly chkMatchCase As New CheckBox With {.Text = "Match case", .Dock = DockStyle.Top}
    Private WithEvents btnFindNext As New Button With {.Text = "&Find Next"}
    Private WithEvents btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Find"
        ClientSize = New Size(320, 100)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterParent
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnClose, btnFindNext})
        Controls.Add(chkMatchCase)
        Controls.Add(txtFind)
        Controls.Add(pnl)
        AcceptButton = btnFindNext : CancelButton = btnClose
    End Sub

    Private Sub btnFindNext_Click(sender As Object, e As EventArgs) Handles btnFindNext.Click
        ' Exits silently when there is no grid or search text, and when the grid has no rows or
        ' columns, which also keeps Total above zero for the Mod below.
        If dgv Is Nothing OrElse txtFind.Text = "" OrElse dgv.RowCount = 0 OrElse dgv.ColumnCount = 0 Then Exit Sub
        Dim Comparison = If(chkMatchCase.Checked, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim Cols As Integer = dgv.ColumnCount, Total As Integer = dgv.RowCount * Cols
        ' Cells are numbered row by row as row * Cols + column; with no current cell, Start is -1
        ' so the search begins at cell 0.
        Dim Start As Integer = If(dgv.CurrentCell Is Nothing, -1, dgv.CurrentCell.RowIndex * Cols + dgv.CurrentCell.ColumnIndex)
        For i As Integer = 1 To Total
            ' Wraps past the last cell. With 3 columns and 2 rows (Total 6) and Start 4, i=1 gives
            ' cell 5 and i=2 gives cell 0; the final pass reaches the current cell itself.
            Dim n As Integer = (Start + i) Mod Total
            Dim Cell = dgv.Rows(n \ Cols).Cells(n Mod Cols)
            ' Matches against the displayed text, treating a null formatted value as empty, and
            ' skips hidden cells.
            If Cell.Visible AndAlso If(Cell.FormattedValue, "").ToString.IndexOf(txtFind.Text, Comparison) >= 0 Then
                dgv.CurrentCell = Cell
                Exit Sub
            End If
        Next
        ' Reached only after every cell has been checked without a match.
        MessageBox.Show(Me, $"'{txtFind.Text}' was not found.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
