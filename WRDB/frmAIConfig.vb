' Lets the user view and edit the system prompts sent to an AI assistant, separately for each
' assistant type. Two combo boxes choose the assistant type and one of three prompt categories.
' UpdatePromptText fills the text box either from the editable per-type prompts in
' ApplicationSettings or from read-only fixed and database prompts built by clsAIAssistant. Edits
' to the customizable category are saved under the selected type when the text box loses focus or
' the form closes. The reset handlers restore the defaults for one type or for all of them.
Imports WRDB.Controls
Imports WRDB.Data.clsAIAssistant
Imports WRDB.Data.modSettings
Imports WRDB.Data

Public Class frmAIConfig

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        ' save current prompt text
        If cboPromptType.SelectedIndex = 0 Then
            ' Only index 0, the customizable category, is editable, so text shown for the other
            ' categories is never written back.
            ApplicationSettings.AISystemPrompts(GetAIType) = txtSystemPrompts.Text
            ApplicationSettings.SaveSettings()
        End If
        Close()
    End Sub

    Private Sub btnResetPrompts_Click(sender As Object, e As EventArgs) Handles btnResetPrompts.Click
        ' Raising mnuResetOne runs btnReset_Click with a sender other than mnuResetAll, so only
        ' the selected type is reset.
        mnuResetOne.PerformClick()
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnResetPrompts.Click, mnuResetOne.Click, mnuResetAll.Click

        ' if button clicked, reset the selected one
        ' if menu clicked, reset all of them

        For Each sType In cboAssistantType.Items

            ' The items hold enum names as strings, so each one is parsed back to the enum value
            ' before it is compared with the selection.
            Dim testType As clsAIAssistant.enumAIType = System.Enum.Parse(GetType(clsAIAssistant.enumAIType), sType.ToString)

            ' Only mnuResetAll resets every type; any other sender resets just the type that
            ' matches the assistant combo.
            If sender Is mnuResetAll _
            OrElse testType = GetAIType() Then
                ' reset default system prompt
                Dim AI As New clsAIAssistant(testType, Project, ActiveTableName(), "")
                ApplicationSettings.AISystemPrompts(testType) = AI.DefaultSystemPrompt(testType)
                AI = Nothing
            End If
        Next
        ApplicationSettings.SaveSettings()

        ' display
        txtSystemPrompts.Text = ApplicationSettings.AISystemPrompts(GetAIType())
    End Sub

    Private Sub cboAssistantType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAssistantType.SelectedIndexChanged, cboPromptType.SelectedIndexChanged
        UpdatePromptText()
    End Sub

    Private Sub frmAIConfig_Load(sender As Object, e As EventArgs) Handles Me.Load

        cboAssistantType.Items.Clear()
        ' Adding each value as its ToString text lets GetAIType parse the selected item back with
        ' Enum.Parse.
        For i As clsAIAssistant.enumAIType = 1 To 13
            cboAssistantType.Items.Add(i.ToString())
        Next
        ' The assistant type must be selected first, because setting either index runs
        ' UpdatePromptText, which calls GetAIType and needs a selected item.
        cboAssistantType.SelectedIndex = 0
        cboPromptType.SelectedIndex = 0
    End Sub

    Private Function GetAIType() As clsAIAssistant.enumAIType
        Return System.Enum.Parse(GetType(clsAIAssistant.enumAIType), cboAssistantType.SelectedItem().ToString)
    End Function

    Private Sub UpdatePromptText()

        Dim AI As New clsAIAssistant(GetAIType, Project, ActiveTableName(), "<Active Table>")
        Select Case cboPromptType.SelectedIndex

            Case 0 ' customizable
                txtSystemPrompts.Text = ApplicationSettings.AISystemPrompts(GetAIType)
                txtSystemPrompts.ReadOnly = False
                lblNote.Text = "Enter customizable system prompts to be sent to the AI provider every time that you make this type of request. For example, you might want Python to use a specific library when creating graphs. Other database connection and schema information is automatically provided to the AI but not shown here. These instructions are on your computer in the registry."
                btnResetPrompts.Enabled = True

            Case 1 ' fixed

                txtSystemPrompts.Text = AI.DefaultSystemPromptFixed("")
                txtSystemPrompts.ReadOnly = True
                lblNote.Text = "These are read-only system prompts related to fixed instructions for the selected assistant type."
                btnResetPrompts.Enabled = False

            Case 2 ' database
                txtSystemPrompts.Text = AI.DefaultSystemPromptDatabase()
                txtSystemPrompts.ReadOnly = True
                lblNote.Text = "These are read-only system prompts related to database access. These are automatically altered depending on the selected WRDB Project."
                btnResetPrompts.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Saving here keeps typed text when focus moves to another control, before a combo change
    ''' replaces the text box contents.
    ''' </summary>
    Private Sub txtSystemPrompts_LostFocus(sender As Object, e As EventArgs) Handles txtSystemPrompts.LostFocus
        If cboPromptType.SelectedIndex = 0 Then
            ApplicationSettings.AISystemPrompts(GetAIType) = txtSystemPrompts.Text
            ApplicationSettings.SaveSettings()
        End If
    End Sub

End Class
