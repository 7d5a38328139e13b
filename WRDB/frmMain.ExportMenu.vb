' One shared click handler routes each export menu and toolbar item by matching the sender's Name.
' File, LSPC and multi-file exports are awaited. The joined export confirms the selection before
' opening its dialog. The four saved-export items call SavedItemAction with a matching action
' kind.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Menu"

    'Export -------------------------------------------------
    Private Async Sub mnuExport_Click(sender As Object, e As EventArgs) Handles mnuExportFile.Click, mnuExportJoin.Click,
        mnuExportLSPC.Click, tbExportFile.Click, mnuExportMultFiles.Click, mnuExportAI.Click, mnuExportEdit.Click,
        mnuExportCreate.Click, mnuExportDelete.Click

        ' DirectCast throws if the sender is not a ToolStripItem, and the first Case whose name
        ' matches wins.
        Select Case DirectCast(sender, ToolStripItem).Name

            ' The menu item and the toolbar button export the active table the same way.
            Case Me.mnuExportFile.Name, Me.tbExportFile.Name
                Await Me.ExportFileAsync(ActiveTableName(), prog, False, False, "", "")

            Case Me.mnuExportJoin.Name
                ' If confirmation returns False, the handler ends before the dialog opens.
                If Not Await Me.ConfirmSelectionAsync() Then Return

                Dim frm As New frmExportJoin(prog)
                frm.ShowDialogEx(Me)
                frm.Dispose()

                EnableMenus(True)

            Case Me.mnuExportLSPC.Name
                Await ExportLSPC(prog)

            Case Me.mnuExportMultFiles.Name
                ' This export is given progAll rather than prog.
                Await ExportMultFiles(progAll)

            Case Me.mnuExportAI.Name
                SavedItemAction(enumSavedAction.AI, enumSavedItems.Export)

            Case Me.mnuExportCreate.Name
                SavedItemAction(enumSavedAction.Create, enumSavedItems.Export)

            Case Me.mnuExportDelete.Name
                SavedItemAction(enumSavedAction.Delete, enumSavedItems.Export)

            Case Me.mnuExportEdit.Name
                SavedItemAction(enumSavedAction.Edit, enumSavedItems.Export)

        End Select

    End Sub

#End Region

End Class
