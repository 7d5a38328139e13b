Imports WRDB.Data

Partial Public Class frmMain

    ''' <summary>
    ''' The AI menu's items (none has a Click of its own): chat about the data, create a query or a
    ''' saved item with AI, set the provider, key and model, and edit the system prompts.
    ''' </summary>
    Private Sub mnuAI_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuAI.DropDownItemClicked
        Select Case e.ClickedItem.Name
            Case mnuAIChat.Name
                ' the chat's sibling files (.md, .sql, .inp) go beside it in the AI Queries folder
                Call New frmAIAssistant(IO.Path.Combine(Project.PrivateDir(clsAIAssistant.enumAIType.Chat), "AIChat.md"), clsAIAssistant.enumAIType.Chat).ShowEx(Me)
            Case mnuAIQuery.Name : mnuSelect_Click(mnuSelectAIQuery, e)
            Case mnuAISaved.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.Select)
            Case mnuAIImport.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.Import)
            Case mnuAIReport.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.Report_SQL)
            Case mnuAIReportBuilder.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.Report_RB)
            Case mnuAIPython.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.Report_Py)
            Case mnuAIGraph.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.Graph)
            Case mnuAIMap.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.Map)
            Case mnuAIExport.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.Export)
            Case mnuAIView.Name : SavedItemAction(enumSavedAction.AI, enumSavedItems.View)
            Case mnuAIConfig.Name
                ' the tooltip: "Open application preferences and configure the AI settings"
                Using f As New frmPrefs(prog, "AI Provider")
                    f.ShowDialogEx(Me)
                End Using
            Case mnuAIPrompts.Name
                Using f As New frmAIConfig
                    f.ShowDialogEx(Me)
                End Using
        End Select
    End Sub

End Class
