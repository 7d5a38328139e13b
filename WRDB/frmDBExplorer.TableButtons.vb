' Lets the user act on the table selected in lstTables from the database explorer's table buttons
' and menu items: maintain its indices, show summary information, or rename it. Each handler reads
' the table name from the list, works through Project and its DB object, and brackets long work
' with TaskStart and TaskEnd to show status. The index and rename handlers create a cancellation
' source from the form's Cancellation token. Renaming a table also closes the affected browser
' windows, reopens the table under its new name if it was open, and refreshes the table list.
Imports Ookii.Dialogs.WinForms
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmDBExplorer
    Inherits Form

    'Partial class to define additional functionality

    '########### START: Table Context Buttons

#Region " Table Buttons Handlers "

    ''' <summary>
    ''' Works out the index changes by comparing the fields the user checks with the table's current
    ''' index list, then creates or drops one index per field that differs.
    ''' </summary>
    Private Async Sub btnIndices_Click(sender As System.Object, e As System.EventArgs) Handles btnIndices.Click, mnuIndices.Click 'Manage indices on the current table
        Dim mydb As clsDB = Project.DB
        ' The timeout is saved here because the index work raises it to 600; the Finally block
        ' puts the saved value back.
        Dim mytimeout As Integer = mydb.CommandTimeout
        Try
            ' The token goes to each create or drop call and is checked after each field, so a
            ' cancel stops the loop before the next field.
            Using tsx As New CancellationTokenSourceEx(Me.Cancellation)
                Dim mytable As String = lstTables.Text

                ' Table types at or below Master (data tables) use the data table schema check; others use the
                ' general one. A failed check ends the handler.
                If Project.GetTableType(mytable) <= clsProject.enumTableTypes.Master Then
                    If Not Await MainForm.CheckDataTableSchemaAsync(mytable, prog) Then Exit Sub
                Else
                    If Not Await MainForm.CheckTableSchema(mytable, prog) Then Exit Sub
                End If

                'Determines existing indices
                Dim f As New frmSelectFields(mytable, "Manage Table Indices", "&Fields (checked if indexed):", "")
                ' Fields that already have an index start out checked; with fields A, B and C
                ' where only B is indexed, only B is checked.
                Dim myindices = Await Project.DB.GetIndexListAsync(mytable)
                For i As Integer = 0 To f.lstFields.Items.Count - 1
                    If myindices.Contains(CStr(f.lstFields.Items(i))) Then f.lstFields.SetItemChecked(i, True)
                Next
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    'Process selections:
                    '-Fields checked but not in indextable add index
                    '-Fields not checked but in indextable drop index
                    Project.DB.CommandTimeout = 600
                    ' The index list is read again after the dialog closes, and these are the
                    ' entries the checkboxes are compared with.
                    Dim existingindices = Await Project.DB.GetIndexListAsync(mytable)
                    With f.lstFields
                        For idx As Integer = 0 To .Items.Count - 1
                            'Statusbar shows 1-based index; array is zero based
                            TaskStart($"Creating and/or removing index {idx + 1} of {.Items.Count}; please be patient...")

                            Dim index As String = CStr(.Items(idx))
                            Dim myaction As enumIndexAction = enumIndexAction.None
                            Dim sqLindexing As Boolean = existingindices.Contains(index)

                            ' Example: if A is checked and not indexed, A is created; if B is
                            ' unchecked and indexed, B is dropped; if C is checked and indexed,
                            ' nothing happens.
                            If .GetItemChecked(idx) Then
                                If Not sqLindexing Then
                                    myaction = enumIndexAction.Create
                                End If
                            Else
                                If sqLindexing Then
                                    myaction = enumIndexAction.Drop
                                End If
                            End If

                            Select Case myaction
                                Case enumIndexAction.Create
                                    Await Project.DB.CreateIndexAsync(mytable, index, Project.GetTableTemplate(mytable), tsx.Token)
                                Case enumIndexAction.Drop
                                    Await Project.DB.DropIndexAsync(mytable, index, Project.GetTableTemplate(mytable), tsx.Token)
                            End Select

                            If tsx.IsCancellationRequested Then Exit For
                        Next
                        TaskEnd()
                    End With
                End If
                f.Dispose() : f = Nothing
            End Using
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        Finally
            ' This runs on success, on error, and on the early exits after a failed schema check,
            ' so the timeout and the status message are always reset.
            Project.DB.CommandTimeout = mytimeout : TaskEnd() 'just in case; also cleans up status message
        End Try
        mydb = Nothing
    End Sub

    Private Async Sub btnInfo_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo.Click, mnuInfo.Click  'Get table type & no. of records in the table
        With Project
            TaskStart("Getting table information...")
            ' The record count is fetched while the status message is showing; TaskEnd is called
            ' only after the await finishes.
            Dim mytable As String = lstTables.Text, j As Integer = Await .GetRecordCountAsync(mytable)
            TaskEnd()
            ' IIf evaluates both of its branches, so GetTableType is called even for support
            ' tables, although "Support" is what gets shown.
            WarningMsg($"Table name: \t{mytable}\nTable type:\t{IIf(.IsSupportTable(mytable), "Support", .GetTableType(mytable).ToFmt())}\nSchema version: \t{ .GetSchemaVersion(mytable).ToFmt()}\nNo. of records: \t{j:N0}", "", Nothing, False, "Table Information")
        End With
    End Sub

    Private Async Sub btnRename_Click(sender As System.Object, e As System.EventArgs) Handles btnRename.Click, mnuRename.Click 'Rename the current table
        ' Nothing happens unless the project grants table permissions.
        If HasTablePermissions(Project) Then

            Dim mytable As String = CStr(lstTables.SelectedItem), mynewname As String = InputBox("Enter the new name for the table:  " & vbCr & vbCr & "(Note that Tracking table records are automatically changed to reflect the results of this operation.)", "Rename Table", mytable)

            If mynewname = "" Then Exit Sub
            ' An empty InputBox result, as when the dialog is cancelled, ends the handler; the
            ' name is then made valid, and if that gives an empty string the handler also quits
            ' without a message.
            Dim mydb As clsDB = Project.DB : mynewname = mydb.SQLGetValidTableName(mynewname)
            If mynewname = "" Then Exit Sub

            If Await mydb.TableExistsAsync(mynewname) Then
                WarningMsg("A table with that name already exists; you must supply a unique name.")
            ElseIf mynewname = mytable Then
                WarningMsg("You must supply a different name for the table.")
            Else
                Using tsx As New CancellationTokenSourceEx(Me.Cancellation)
                    TaskStart($"Renaming {mytable} to {mynewname}")
                    ' Views are renamed directly, without the database clean-up step or closing
                    ' any browsers.
                    If cboTableType.Text.Contains("View") Then
                        If Await Project.DB.RenameViewAsync(mytable, mynewname) = False Then Exit Sub
                    ElseIf Await Project.CleanDatabaseAsync() Then
                        Dim myopen As Boolean = False
                        ' The loop runs over a copy made with ToList, so closing forms does not
                        ' disturb the enumeration.
                        For Each f As KeyValuePair(Of String, Form) In WRDBForms.ToList
                            If TypeOf f.Value Is frmBrowser Then
                                Dim myform As frmBrowser = CType(f.Value, frmBrowser)
                                ' Name matching ignores case. The table's browsers and the selected
                                ' data's are closed; the table is reopened afterwards if it was open.
                                If String.Compare(myform.TableName, mytable, True) = 0 Then
                                    f.Value.Close() : myopen = True
                                ElseIf myform.TableType = clsProject.enumTableTypes.Selected Then
                                    f.Value.Close()
                                End If
                                myform = Nothing
                            End If
                        Next
                        If Await Project.RenameTableAsync(mytable, mynewname) = False Then Exit Sub

                        ' A browser closed above for this table is reopened under its new name so
                        ' the user keeps their view.
                        If myopen = True Then Await MainForm.OpenDataTableAsync(mynewname, prog)
                        FillTableList()
                    End If
                End Using
            End If
            mydb = Nothing
            TaskEnd()
        End If
    End Sub

#End Region

End Class
