' Handlers for the table list's copy, delete, delete-records and duplicate buttons and menu items.
' Long operations sit between TaskStart and TaskEnd. After a change, a handler either refills the
' table list with FillTableList or refreshes every open form through modWRDB.RefreshAllFormsAsync.
' The copy and delete handlers first check HasTablePermissions. The copy and delete-duplicates
' handlers also check the table's schema through MainForm and stop if that check returns False.
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Controls.modControls
Imports WRDB.Controls
Partial Public Class frmDBExplorer
    Inherits Form

#Region " Menu Event Handlers and Support Routines and Functions "

    Private Async Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click, mnuCopy.Click
        If HasTablePermissions(Project) Then
            Dim strTable As String = CStr(Me.lstTables.SelectedItem)
            ' Table types after Working in the enum order use CheckTableSchema; Working and
            ' earlier types use CheckDataTableSchemaAsync.
            If Project.GetTableType(strTable) > clsProject.enumTableTypes.Working Then
                If Not Await MainForm.CheckTableSchema(strTable, prog) Then Exit Sub
            ElseIf Not Await MainForm.CheckDataTableSchemaAsync(strTable, prog) Then
                Exit Sub
            End If
            Dim newTable = InputBox("Enter the new name for the copy of the table:  " & vbCr & vbCr & "(Note that Tracking table records are automatically changed to reflect the results of this operation.)", "Copy Table", String.Format("{0}_Copy", strTable))
            ' An empty name, including the one returned when the input box is cancelled, stops the
            ' copy before any task is started.
            If newTable = "" Then Exit Sub
            TaskStart(String.Format("Copying {0} to {1}", strTable, newTable))
            Using CancelSrc As New CancellationTokenSourceEx(Me.Cancellation)
                ' The table list is refilled only when the copy reports success, but TaskEnd runs
                ' in either case.
                If Await Project.CopyTableAsync(newTable, strTable, Nothing, False, False, "", prog, CancelSrc.Token) Then FillTableList()
                TaskEnd()
            End Using
        End If
    End Sub

    Private Async Sub btnDeleteDups_Click(sender As Object, e As EventArgs) Handles btnDeleteDups.Click, mnuDeleteDups.Click
        If Await MainForm.CheckDataTableSchemaAsync(CStr(lstTables.SelectedItem), prog) Then
            TaskStart("Deleting duplicates...")
            ' The same routine is called with True here and with False by the display handler;
            ' forms are refreshed only when it returns True.
            If Await Show_Delete_Duplicates(True, Me.prog) Then
                Await modWRDB.RefreshAllFormsAsync(prog)
            End If
            TaskEnd()
        End If
    End Sub

    Private Async Sub btnDeleteRecords_Click(sender As Object, e As EventArgs) Handles btnDeleteRecords.Click, mnuDeleteRecords.Click
        ' Open forms are refreshed only when EditDelete returns True.
        If Await MainForm.EditDelete(CStr(Me.lstTables.SelectedItem)) Then
            Await modWRDB.RefreshAllFormsAsync(Me.prog)
        End If
    End Sub

    Private Async Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click, mnuDelete.Click
        Try
            If HasTablePermissions(Project) Then
                Dim IsWorkingTable As Boolean = True
                Dim strItems As String = ""
                For Each s As String In lstTables.SelectedItems
                    strItems &= "\t" & s & "\n"
                    ' IsWorkingTable stays True only if every selected table is a Working table,
                    ' so a single table of another type brings up the second warning.
                    If Project.GetTableType(s) <> clsProject.enumTableTypes.Working Then IsWorkingTable = False
                Next
                If WarningMsg(String.Format("Are you sure you want to PERMANENTLY delete the selected item(s)? We recommend that you backup the table and/or Project before deleting any tables.\n\n{0}", strItems), "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub
                If Not IsWorkingTable Then
                    If WarningMsg("One or more the selected tables is either a Support, Master or other table. Deletion can have serious negative impacts on your Project.\n\nAre you SURE you want to continue?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub
                End If
                Dim boolDeleteWorkingRecords As Boolean = False
                ' The Tracking question is asked only while the type combo shows "Working Tables";
                ' otherwise Tracking references are kept.
                If cboTableType.Text = "Working Tables" Then
                    Select Case MessageBox.Show("Do you also want to remove all references to the selected Working table(s) in the Tracking table?", "Delete Tables", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                        Case DialogResult.Cancel : Exit Sub
                        Case DialogResult.Yes : boolDeleteWorkingRecords = True
                        Case DialogResult.No : boolDeleteWorkingRecords = False
                    End Select
                End If
                ' The selection is copied into an array so the loop works from a fixed list even
                ' if the list box changes while tables are deleted or forms are closed.
                Dim tables(lstTables.SelectedItems.Count - 1) As String
                lstTables.SelectedItems.CopyTo(tables, 0)
                For Each item In tables
                    TaskStart($"Deleting {item}")
                    ' Views are dropped directly, and no browser windows are closed for them.
                    If cboTableType.Text.Contains("View") Then
                        Project.DB.DropView(item)
                    Else
                        Await Project.DeleteTableAsync(item, boolDeleteWorkingRecords)
                        ' The loop runs over a ToList copy, so closing a form inside the loop does
                        ' not change the collection being enumerated.
                        For Each frm In WRDBForms.ToList
                            If TypeOf frm.Value Is frmBrowser Then
                                Dim f As frmBrowser = CType(frm.Value, frmBrowser)
                                ' Close any browser showing the deleted table, and also every
                                ' browser on the selected data, whatever table it shows.
                                If String.Compare(f.TableName, item, True) = 0 Or f.TableType = clsProject.enumTableTypes.Selected Then frm.Value.Close()
                                f = Nothing
                            End If
                        Next
                    End If
                    ' A journal entry is written for each deleted item, whether it was a view or a
                    ' table.
                    frmJournal.AddJournalEntry(Project, item, frmJournal.enumJournalEntry.DeleteTbl, 0, "", "", "", Date.MinValue, False)
                Next
                FillTableList()
                ' A full form refresh runs only when a PCode table exists; otherwise only the
                ' table list is refilled.
                If Project.DB.TableExists("PCode") Then
                    Await modWRDB.RefreshAllFormsAsync(Me.prog)
                End If
                TaskEnd()
            End If
        Catch ex As Exception
            ' Any exception thrown during the delete sequence is reported through frmError.
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub btnDisplayDuplicates_Click(sender As Object, e As EventArgs) Handles btnDisplayDups.Click, mnuDisplayDups.Click
        ' The result is ignored here, so no form refresh follows this call.
        Await Show_Delete_Duplicates(False, Me.prog)
    End Sub

#End Region

End Class
