' Settings dialog for parameter statistics that loads its control values under the "WRDB6" key
' when opened and stores them back only when OK is pressed, so Cancel discards any edits.
Imports WRDB.Data

Public Class frmParamStats

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        modCommon.SetControlValues("WRDB6", Me)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Averages index 0 clears and disables the percentile choice; any other index enables it and
    ''' defaults it to the first entry. The observation count is enabled only from percentile index
    ''' 2 upward, so index 1 leaves it off.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAverages.SelectedIndexChanged, cboPercentiles.SelectedIndexChanged
        If cboAverages.SelectedIndex = 0 Then
            cboPercentiles.SelectedIndex = -1
        Else
            If cboPercentiles.SelectedIndex = -1 Then cboPercentiles.SelectedIndex = 0
        End If
        lblPercentiles.Enabled = (cboAverages.SelectedIndex > 0)
        cboPercentiles.Enabled = (cboAverages.SelectedIndex > 0)
        lblNumObs.Enabled = (cboPercentiles.SelectedIndex > 1)
        txtNumObs.Enabled = (cboPercentiles.SelectedIndex > 1)
    End Sub

    Private Sub chkShowDetails_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowDetails.CheckedChanged
        chkSuppressSummary.Enabled = chkShowDetails.Checked
    End Sub

    Private Sub frmParamStats_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set before loading values, so the enabled state is right even when the loaded value
        ' fires no CheckedChanged.
        chkSuppressSummary.Enabled = chkShowDetails.Checked
        modCommon.GetControlValues("WRDB6", Me)
        ' nothing saved yet: no overall summary
        If cboAverages.SelectedIndex = -1 Then cboAverages.SelectedIndex = 0
        modHighDpiHelper.AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub frmParamStats_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Window position is saved whether the dialog closed by OK or Cancel.
        modCommon.SaveWindowPos("WRDB6", Me)
    End Sub
End Class
