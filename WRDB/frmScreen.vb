' Restores a field choice, a details checkbox and a RegGroup choice from stored "WRDB6" settings
' on load, and saves them only when OK is pressed, so Cancel leaves them unchanged.
Imports System.Windows.Forms

Public Class frmScreen
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetControlValue("WRDB6", cboField, "")
        GetControlValue("WRDB6", chkShowDetails, "")

        cboRegGroup.Items.Clear()
        ' Entry 0 shows the project default, or "None" when that is null, ahead of the criteria's
        ' RegGroup records.
        cboRegGroup.Items.Add($"(Project Default: {TestNull(Project.CriteriaRegGroup, "None")})")
        cboRegGroup.Items.AddRange(Project.DB.GetRecordList("Criteria", "RegGroup", "").ToArray)
        GetControlValue("WRDB6", cboRegGroup, "")
        ' With no saved value, the project-default entry is selected.
        If cboRegGroup.Text = "" Then cboRegGroup.SelectedIndex = 0
        AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        SetControlValue("WRDB6", cboField)
        SetControlValue("WRDB6", chkShowDetails)
        SetControlValue("WRDB6", cboRegGroup)

        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
