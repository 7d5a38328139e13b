' Routes every Edit menu and toolbar click through one async handler that picks an action by the
' clicked item's Name. Most cases await an Edit* method from elsewhere in frmMain and pass along
' the shared ActiveTableName, Project or prog state. A few cases are handled inline: appending
' records through a repeating dialog, deleting grid rows selected in the active browser, and
' toggling dropdowns. After changing data, these inline cases refill the active browser's grid so
' it shows the new contents.
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Win32
Imports System.Speech.Synthesis
Imports System.Net.Http
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Webmap
Imports WRDB.Controls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Edit Menu"

    ''' <summary>
    ''' New versions of all Edit menu functions
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Async Sub mnuEdit_Click(sender As Object, e As EventArgs) Handles tbEditValidate.Click, mnuEditAppend.Click, mnuEditDeleteAll.Click, tbEditDelete.Click, mnuEditCopy.Click, mnuEditPaste.Click, mnuEditDelete.Click, mnuEditValidate.Click, mnuEditTransfer.Click, mnuEditChange.Click, tbEditPaste.Click, mnuEditConvert.Click, mnuEditSearch.Click, mnuEditCheck.Click, tbEditChange.Click, tbEditGrid.Click, tbEditCopy.Click, tbEditDeleteAll.Click, tbEditAppend.Click, tbEditTransfer.Click, mnuEditInfo.Click, mnuEditDataEntry.Click, tbEditDataEntry.Click, mnuEditMaster.Click, mnuEditJournal.Click, mnuEditGrid.Click, mnuEditRefresh.Click, mnuEditShowAll.Click, mnuEditResetOwner.Click, mnuEditCount.Click, mnuEditSort.Click, mnuEditDropdowns.Click, mnuEditFind.Click, mnuEditFilter.Click, mnuEditAppendRecord.Click, mnuEditDeleteRecord.Click, mnuEditTimeSeries.Click, tbEditTimeSeries.Click, mnuEditBackup.Click, mnuEditRestore.Click, tbEditBackup.Click, tbEditRestore.Click, mnuEditFilterClear.Click, mnuEditAppendRecord2.Click
        ' The sender is cast to ToolStripItem, so every event source listed in Handles must be
        ' one. Menu and toolbar items that share a case run identical code.
        Select Case CType(sender, ToolStripItem).Name
            Case mnuEditAppend.Name, tbEditAppend.Name
                Await EditAppend()
            Case mnuEditAppendRecord.Name, mnuEditAppendRecord2.Name
                Dim Result As DialogResult
                ' The dialog is reopened as long as it returns Retry, so several records can be
                ' entered in a row. For example, Retry, Retry, OK gives three inserts and three
                ' grid refreshes, provided DataRecord is set each time. Cancel or any other result
                ' ends the loop without inserting.
                Do
                    With New frmAppendRecord(Project, ActiveTableName)
                        Result = .ShowDialogEx(Me)
                        Select Case Result
                            Case DialogResult.OK, DialogResult.Retry
                                If .DataRecord IsNot Nothing Then
                                    ' A table object is created for each record. The insert is
                                    ' committed before the grid is refilled, so the refreshed grid
                                    ' includes the new row.
                                    Dim Table As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, ActiveTableName, Nothing)
                                    Await Table.BeginTransactionAsync
                                    Await Table.InsertRecordFastAsync(.DataRecord, Nothing)
                                    Await Table.EndTransactionAsync(clsWRDBTable.enumEndTransaction.Commit, Nothing)
                                    Await ActiveBrowser.FillGridAsync
                                End If
                        End Select
                        ' Each pass creates a new dialog, so it is disposed here, after its
                        ' DataRecord has been used and before the loop condition is tested.
                        .Dispose()
                    End With
                Loop While Result = DialogResult.Retry
            Case mnuEditBackup.Name, tbEditBackup.Name
                Await EditBackup()
            Case mnuEditChange.Name, tbEditChange.Name
                Await EditChange()
            Case mnuEditCheck.Name
                Call New frmCheckTables(prog).ShowEx(Me)
            Case mnuEditConvert.Name
                ShowAllRecordsWarning()
                With New frmConvertRecords(ActiveTableName, prog)
                    .ShowDialogEx(Me)
                    .Dispose()
                End With
            Case mnuEditCopy.Name, tbEditCopy.Name
                Await EditCopy()
            Case mnuEditCount.Name
                ' When the active child is a browser showing the Selected table type, the count
                ' runs against clsProject.SelectedData rather than the active table name.
                If (ActiveMdiChild IsNot Nothing AndAlso TypeOf ActiveMdiChild Is frmBrowser AndAlso DirectCast(ActiveMdiChild, frmBrowser).TableType = clsProject.enumTableTypes.Selected) Then Await EditCountRecords(clsProject.SelectedData, prog) Else Await EditCountRecords(ActiveTableName, prog)
            Case mnuEditDataEntry.Name, tbEditDataEntry.Name
                Await EditDataEntry(prog)
            Case mnuEditDelete.Name, tbEditDelete.Name
                Await EditDelete(ActiveTableName)
            Case mnuEditDeleteAll.Name, tbEditDeleteAll.Name
                Await EditDeleteAll(prog)
            Case mnuEditDeleteRecord.Name
                With ActiveBrowser.dgBrowser
                    ' SelectedRows counts only rows picked by their row header, so selecting cells
                    ' alone shows the warning and deletes nothing.
                    If .SelectedRows.Count = 0 Then
                        WarningMsg("You must select entire rows to delete them by clicking on the row header to the left of the grid.", "", Nothing, False, "WRDB Warning")
                    Else
                        For Each r As DataGridViewRow In .SelectedRows
                            ' The first cell of each row is read as the RecID key. Each row is
                            ' deleted by its own statement, and the grid is refilled only once,
                            ' after the loop.
                            Dim RecID As Integer = CInt(r.Cells(0).Value)
                            Project.DB.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE RecID = {1}", ActiveTableName, RecID))
                        Next
                        Await ActiveBrowser.FillGridAsync
                    End If
                End With
            Case mnuEditDropdowns.Name
                ' Toggles the checkmark and copies it to the browser's own Dropdowns option so the
                ' two menus stay in step. The grid is then refilled so the change shows.
                mnuEditDropdowns.Checked = Not mnuEditDropdowns.Checked
                ActiveBrowser.mnuOptionsDropdowns.Checked = mnuEditDropdowns.Checked
                Await ActiveBrowser.FillGridAsync
            Case mnuEditFilter.Name
                Await EditFilterAsync()
            Case mnuEditFilterClear.Name
                Await EditFilterClearAsync()
            Case mnuEditFind.Name
                ' The find form is given the active browser's grid directly, so it works on the
                ' rows currently displayed.
                Dim f As New frmFind With {.dgv = ActiveBrowser.dgBrowser}
                f.ShowEx(Me)
            Case mnuEditGrid.Name, tbEditGrid.Name
                Await EditGrid()
            Case mnuEditInfo.Name
                EditTableInfo(ActiveTableName)
            Case mnuEditJournal.Name
                ' Adds a Misc journal entry for the active table, with zero, empty strings and
                ' Date.MinValue filling the remaining arguments.
                frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Misc, 0, "", "", "", Date.MinValue, False)
            Case mnuEditMaster.Name
                EditMaster()
            Case mnuEditPaste.Name, tbEditPaste.Name
                Await EditPaste()
            Case mnuEditRefresh.Name
                ' Refresh only refills the active grid, with no other changes.
                Await ActiveBrowser.FillGridAsync
            Case mnuEditResetOwner.Name
                Await EditResetOwner(prog)
            Case mnuEditRestore.Name, tbEditRestore.Name
                Await EditRestore()
            Case mnuEditSearch.Name
                Call New frmSearchTables(prog).ShowEx(Me)
            Case mnuEditShowAll.Name
                Await EditShowAll()
            Case mnuEditSort.Name
                Await EditSort()
            Case mnuEditTimeSeries.Name, tbEditTimeSeries.Name
                Await EditTimeSeries()
            Case mnuEditTransfer.Name, tbEditTransfer.Name
                Await EditTransfer(prog)
            Case mnuEditValidate.Name, tbEditValidate.Name
                Await EditValidateNew(prog)
        End Select
    End Sub

#End Region

End Class
