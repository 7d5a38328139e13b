' Handles the main form's browser commands: filtering the records in the selected browser,
' clearing that filter, turning in-grid editing on or off, and importing a tab-separated text file
' into a table. Filtering and grid editing return False at once when no browser is selected or
' active. The filter dialog and the browser share a fifteen-slot filter array, filled from and
' copied back to fifteen dialog text boxes in one fixed order. A filter change rebuilds the
' browser's SQL string and then refills its grid. Import disables the menus while it runs and
' restores them in a Finally block.
Imports System.IO
Imports System.Threading
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Returns False only when no browser is selected or its pending edits cannot be saved;
    ''' cancelling the dialog still returns True.
    ''' </summary>
    Friend Async Function EditFilterAsync() As Task(Of Boolean)

        If SelectedBrowser() Is Nothing Then Return False

        ' Pending edits are saved first because the grid may be refilled below; if saving fails,
        ' the filter is left unchanged.
        If Not SelectedBrowser.SaveEdits() Then Return False

        Dim frm As New frmQuery(prog)

        frm.FullTableName = Project.FullTableName(ActiveTableName)
        frm.Text = "Filter Records in Browser"
        frm.btnExecute.Text = "    OK    "
        frm.btnClose.Text = "Cancel"
        frm.cboOption.Enabled = False
        frm.btnSave.Enabled = False
        frm.IsBrowserFilter = True
        ' Choose is 1-based, so index i picks the i-th text box and i - 1 its arFilters slot; this
        ' order must match the loop that copies the boxes back.
        For i = 1 To 15
            Dim txt As TextBox = Choose(i, frm.txtStationID, frm.txtDateTime, frm.txtPCode, frm.txtCCode, frm.txtResult, frm.txtLEWPct, frm.txtDepthM, frm.txtRCode, frm.txtQCode, frm.txtLCode, frm.txtSCode, frm.txtValidated, frm.txtTrackID, frm.txtOwner, frm.txtCreateUpdate)
            txt.Text = SelectedBrowser.arFilters(i - 1)
        Next

        If frm.ShowDialogEx(Me) = vbOK Then

            SelectedBrowser.SqlString = frm.BuildSQL
            ' A statement without WHERE is treated as no filter and stored as an empty string, the
            ' same value EditFilterClearAsync sets.
            If Not SelectedBrowser.SqlString.ToUpper.Contains("WHERE") Then SelectedBrowser.SqlString = ""

            Await SelectedBrowser.FillGridAsync

            ' The filter texts are stored only after the grid refills, so the next call reopens
            ' the dialog with what was typed.
            For i = 1 To 15
                Dim txt As TextBox = Choose(i, frm.txtStationID, frm.txtDateTime, frm.txtPCode, frm.txtCCode, frm.txtResult, frm.txtLEWPct, frm.txtDepthM, frm.txtRCode, frm.txtQCode, frm.txtLCode, frm.txtSCode, frm.txtValidated, frm.txtTrackID, frm.txtOwner, frm.txtCreateUpdate)
                SelectedBrowser.arFilters(i - 1) = txt.Text
            Next

        End If

        frm.Dispose()
        frm = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Empties all fifteen filter slots and the SQL string, then refills the grid; returns False if
    ''' no browser is selected or its edits cannot be saved.
    ''' </summary>
    Friend Async Function EditFilterClearAsync() As Task(Of Boolean)
        If SelectedBrowser() Is Nothing Then Return False
        Dim br = SelectedBrowser()
        If Not br.SaveEdits Then Return False
        For i = 1 To 15
            br.arFilters(i - 1) = ""
        Next
        br.SqlString = ""
        Await br.FillGridAsync

        br = Nothing
        Return True

    End Function

    Private Async Function EditGrid() As Task(Of Boolean)

        If ActiveBrowser Is Nothing Then Return False

        If Not Await CheckDataTableSchemaAsync(ActiveTableName, prog) Then Return False

        ' The menu check is toggled before the checks below, and each later refusal resets it to
        ' False.
        mnuEditGrid.Checked = Not mnuEditGrid.Checked

        With ActiveBrowser
            ' Applies only when turning editing on while all owners' records are shown, for a user
            ' who is neither logged in nor holding at least the Executor role; continuing clicks
            ' the show-all menu item before editing proceeds.
            If mnuEditGrid.Checked AndAlso .ShowAllOwnerRecords AndAlso Not Project.IsLoggedIn AndAlso Not Project.IsMinUserRole(clsProject.enumRoles.Executor) Then
                Dim msg = String.Format("Because you are not logged in as Supervisor or have the {0} role, you do not have permission to edit displayed records that don't belong to you. Do you want to continue, editing only records that you own?", clsProject.enumRoles.Executor)
                If WarningMsg(msg, "", Nothing, False, "WRDB Warning") = vbCancel Then
                    mnuEditGrid.Checked = False
                    Return False
                End If

                mnuEditShowAll.PerformClick()
            End If

            ' RecID must be the primary key; a logged-in user may have it added, and otherwise
            ' editing stays off.
            If Not Project.DB.IsColumnPrimaryKey(.TableName, "RecID") Then
                WarningMsg("The current table does not have a primary key and thus cannot be edited in the grid. This is an unexpected situation, so please notify the developer.", "", Nothing, False, "WRDB Warning")
                If Project.IsLoggedIn AndAlso WarningMsg("As Project Supervisor, do you want to want to add the required primary key to the table?", "", Nothing, False, "WRDB Warning") Then
                    Using cts As New CancellationTokenSourceEx(Cancellation)
                        If Not Await Project.DB.AddPrimaryKeyAsync(.TableName, "RecID", Project.GetTableTemplate(.TableName), prog, cts.Token) Then
                            WarningMsg("Unable to add primary key to the table, so editing in the grid cannot be enabled.", "", Nothing, False, "WRDB Warning")
                            mnuEditGrid.Checked = False
                            Return False
                        End If
                    End Using
                Else
                    mnuEditGrid.Checked = False
                    Return False
                End If
            End If

            If mnuEditGrid.Checked Then
                frmInfoMsg.ShowInfoMsg("Edit in Grid", "Please note that edits in the grid are committed to the database immediately and there may be some limitations to how many records are available in the browser. It is recommended that you back up your table using Edit | Backup Table before continuing; if you make a mistake you can return to the previous version using Edit | Restore Table.")
            End If

            ' The row count is reset before the editing mode changes; the browser's own menu check
            ' and its journal and end-edit buttons then follow AllowEditing.
            .dgBrowser.RowCount = .MyRecordCount
            .AllowEditing = mnuEditGrid.Checked
            Await .ChangeEditingModeAsync
            .mnuOptionsEdit.Checked = .AllowEditing
            .btnJournal.Visible = .AllowEditing
            .btnEndEdit.Visible = .AllowEditing
        End With

        Return True

    End Function

    ''' <summary>
    ''' With an empty FileName the user picks a .txt file, and its folder is saved as the next
    ''' starting directory; returns False on cancel, a False import result or a caught error.
    ''' </summary>
    Friend Async Function EditImport(ByVal TableName As String, ByVal FileName As String, ByVal prog As IProgress(Of clsProgress), ByVal ct As CancellationToken) As Task(Of Boolean)

        Try
            If ActiveBrowser IsNot Nothing AndAlso Not Await CheckDataTableSchemaAsync(ActiveTableName, prog) Then Return False

            If FileName = "" Then
                With New OpenFileDialog
                    .AddExtension = True
                    .DefaultExt = ".txt"
                    .Filter = "Tab-separated Text Files (*.txt)|*.txt"
                    .InitialDirectory = GetSetting("WRDB6", "Settings", "Directory", WRDBPath)
                    .ValidateNames = True
                    .RestoreDirectory = True
                    If .ShowDialog(Me) = vbCancel Then Return False
                    FileName = .FileName
                    SaveSetting("WRDB6", "Settings", "Directory", Path.GetDirectoryName(FileName))
                End With
            End If

            prog.Report(New clsProgress("Initiating import", False))
            EnableMenus(False)
            ' The count taken before the import lets the journal log the difference, e.g. 100
            ' records before and 250 after gives 150.
            Dim RecCnt0 = Await Project.GetRecordCountAsync(TableName, "", CancellationToken.None)
            ' An exception from ImportTableAsync is shown as a warning but does not stop the
            ' refresh and journal entry; only a False result returns early.
            Try
                If Not Await Project.ImportTableAsync(TableName, FileName, False, False, prog, ct) Then Return False
            Catch ex As Exception
                WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            End Try
            ApplicationSettings.ResetEditTime()
            Await RefreshAllFormsAsync(prog)
            If ActiveBrowser IsNot Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()

            frmJournal.AddJournalEntry(Project, TableName, frmJournal.enumJournalEntry.Import, Project.GetRecordCount(TableName, "") - RecCnt0, "Direct import of tab-delimited data", FileName, "", DateTime.MinValue, False)

            Return True
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            Return False
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Project)
            Return False
        Finally
            ' Runs on every exit, including a cancelled file dialog, clearing progress and
            ' re-enabling the menus.
            prog.Report(Nothing)
            EnableMenus(True)
            Activate()
        End Try

    End Function

End Class
