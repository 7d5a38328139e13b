' Dialog for setting extra series criteria: a date range, depth and width bounds, and selections
' in four code lists. OK, Cancel and double-clicking a list only set DialogResult and close, so
' the caller reads the controls afterwards. The window position is restored on load and saved on
' close under the same "WRDB6" key.
Imports WRDB.Controls.modHelp
Imports WRDB.Data

Public Class frmSeriesCriteria
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.Graph, enumHelpTopics.MoreCriteria)

    End Sub

    ''' <summary>
    ''' Resets every criterion to the clsMoreCriteria limits and clears selections in all four code
    ''' lists.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click

        dtMin.Value = clsMoreCriteria.MinDateValue
        dtMax.Value = clsMoreCriteria.MaxDateValue
        txtDepthMin.Text = clsMoreCriteria.MinValue
        txtDepthMax.Text = clsMoreCriteria.MaxValue
        txtWidthMin.Text = clsMoreCriteria.MinValue
        txtWidthMax.Text = clsMoreCriteria.MaxValue

        ' Choose is 1-based, so i from 1 to 4 picks each list once.
        For i As Integer = 1 To 4
            CType(Choose(i, lstCCodes, lstLCodes, lstSCodes, lstQCodes), ListBox).ClearSelected()
        Next
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSeriesCriteria_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmSeriesCriteria_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        AdjustControlImagesDpiScale(Me)
    End Sub

    ''' <summary>
    ''' Double-click accepts the dialog through the OK handler.
    ''' </summary>
    Private Sub lst_DoubleClick(sender As Object, e As EventArgs) Handles lstCCodes.DoubleClick, lstLCodes.DoubleClick, lstSCodes.DoubleClick, lstQCodes.DoubleClick
        btnOK.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
