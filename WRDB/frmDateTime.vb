' Dialog for report display options. On load it restores saved control values under the "WRDB6"
' key, fills the regulatory group list from the project's Criteria records, and falls back to the
' first item in any combo left unset. Changing the aggregation or the station option rebuilds the
' display choices, which then shows or hides the weighted-average field. OK saves every control
' value back under the same key.
Imports WRDB.Controls
Imports WRDB.Data


Public Class frmDateTime

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        modHelp.ShowHelp(modHelp.enumHelpManuals.UsersG, modHelp.enumHelpTopics.ReportGenerator)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs for both the aggregate combo and the stations option. With aggregate "None", only the
    ''' two list modes are offered and chkAddRows is forced off. Weighted Averages is offered only
    ''' when stations is checked.
    ''' </summary>
    Private Sub cboAggregate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAggregate.SelectedIndexChanged, optStations.CheckedChanged

        With cboDisplay
            ' The current text is kept so the choice survives the rebuild. If it is no longer
            ' offered, index 0 is selected, which raises cboDisplay_SelectedIndexChanged.
            Dim displayText As String = .Text
            .Items.Clear()
            .Items.AddRange(New String() {"Numeric Lists", "Prepend RCode/Detection Lmt Lists"})
            If cboAggregate.Text = "None" Then
                chkAddRows.Checked = False
                chkAddRows.Enabled = False
            Else
                chkAddRows.Enabled = True
                If optStations.Checked Then
                    .Items.AddRange(New String() {"Averages", "Weighted Averages", "Minima", "Maxima"})
                Else
                    .Items.AddRange(New String() {"Averages", "Minima", "Maxima"})
                End If
            End If

            If .Items.Contains(displayText) Then
                .Text = displayText
            Else
                .SelectedIndex = 0
            End If
        End With

    End Sub

    Private Sub cboDisplay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDisplay.SelectedIndexChanged

        ' Only "Weighted Averages" contains "Weighted", so the field shows just for that choice.
        cboWtdAvgField.Visible = cboDisplay.Text.Contains("Weighted")
        lblWtdAvgField.Visible = cboWtdAvgField.Visible

    End Sub

    Private Sub chkHighlightExcursions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHighlightExcursions.CheckedChanged

        lblRegGroup.Enabled = chkHighlightExcursions.Checked
        cboRegGroup.Enabled = lblRegGroup.Enabled

    End Sub

    Private Sub frmDateTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'read previous settings
        modCommon.GetControlValues("WRDB6", Me)

        If cboAggregate.SelectedIndex = -1 Then cboAggregate.SelectedIndex = 0

        With cboRegGroup
            .Items.Clear()
            ' Index 0 stands for the project default and is the fallback below.
            .Items.Add($"(Project Default: {modCommon.TestNull(Project.CriteriaRegGroup, "None")})")
            .Items.AddRange(Project.DB.GetRecordList("Criteria", "RegGroup", "").ToArray)
        End With

        If cboWtdAvgField.SelectedIndex = -1 Then cboWtdAvgField.SelectedIndex = 0

        ' Clearing the items dropped any value restored earlier, so it is read again now that the
        ' list is filled.
        modCommon.GetControlValue("WRDB6", cboRegGroup, "")
        If cboRegGroup.Text = "" Then
            cboRegGroup.SelectedIndex = 0
        End If


        modHighDpiHelper.AdjustControlImagesDpiScale(Me)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'save settings
        modCommon.SetControlValues("WRDB6", Me)

    End Sub

    Private Sub frmDateTime_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing by the title bar, with no result set, is reported to the caller as Cancel.
        If Me.DialogResult = DialogResult.None Then Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
