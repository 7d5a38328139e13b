Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmDBExplorer
    Inherits System.Windows.Forms.Form

    Private Sub TaskEnd()
        UpdateDBInfo()
        ' Every control is re-enabled first, and EnableButtons then applies its own per-button
        ' state.
        EnableCntls(tblForm, True)
        btnClose.Text = "   Close   "
        EnableButtons()
        lnkProgress.Visible = False
        ProgressBarTask.Visible = False
    End Sub

    ''' <summary>
    ''' Updates the state of the progress bar on a long running task
    ''' </summary>
    ''' <param name="pct"></param>
    ''' <remarks></remarks>
    Private Sub TaskProgress(pct As Integer)
        Static dwLastUpdate As Integer

        Dim dwCurrent As Integer

        'Only update the progress bar every 500 msec
        dwCurrent = My.Computer.Clock.TickCount
        ' Calls arriving within 500 ms of the last accepted one are dropped whatever pct is, and
        ' the static timestamp is shared by every call on this form.
        If dwCurrent - dwLastUpdate >= 500 Then
            With ProgressBarTask
                .Visible = True

                ' pct is -2 for unknown progress, -1 to hide the bar, otherwise a percentage.
                If pct = -2 Then
                    'Display a marquee style progress bar to indicate
                    '     activity but don't know the progress
                    If .Style <> ProgressBarStyle.Marquee Then .Style = ProgressBarStyle.Marquee
                    .MarqueeAnimationSpeed = 0
                ElseIf pct = -1 Then
                    'Make the progress bar invisible
                    .Visible = False
                Else
                    'Update the progress bar percentage
                    If .Style <> ProgressBarStyle.Blocks Then .Style = ProgressBarStyle.Blocks
                    ' Value is checked against the current Maximum, so pct must lie within 0 to
                    ' 100 here.
                    .Value = pct
                    .Maximum = 100
                End If

                ' Refresh repaints immediately, so the bar updates even while the long task keeps
                ' the UI thread busy.
                .Refresh()
            End With

            ' The timestamp advances only when an update is shown, so skipped calls do not delay
            ' the next one.
            dwLastUpdate = dwCurrent
        End If
    End Sub

    ''' <summary>
    ''' Updates the state of the progress bar on a long running task
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="maxValue"></param>
    ''' <remarks></remarks>
    Private Sub TaskProgress(value As Integer, maxValue As Integer)
        'Update the progress bar
        TaskProgress(value * 100 / maxValue)
    End Sub

    ''' <summary>
    ''' Starts a long running task
    ''' </summary>
    ''' <param name="ProgressText"></param>
    ''' <remarks></remarks>
    Private Sub TaskStart(ProgressText As String)
        ' In Visual Basic, Nothing also equals "", so a null text ends the task as well.
        If ProgressText = "" Then
            'End the task
            TaskEnd()
            Exit Sub
        End If

        'Disable all controls on the form while requesting data
        EnableCntls(tblForm, False)

        'Make the progress text/link visible
        lnkProgress.Text = ProgressText & " (click here to cancel)..."
        lnkProgress.Visible = True
        ' This is enabled after the form-wide disable, so the cancel link stays clickable even if
        ' it sits inside tblForm.
        lnkProgress.Enabled = True
    End Sub

    Private Sub btnCreateAI_Click(sender As Object, e As EventArgs) Handles btnCreateAI.Click
        'Prepare an AI response for the SQL query
        Dim PathFilename As String
        PathFilename = IO.Path.Combine(WRDBPath(), "AIQuery.sqldb")
        Dim Response As New frmAIAssistant(PathFilename, clsAIAssistant.enumAIType.Explorer)
        ' (a missing file's time is the earliest there is)
        Dim LastWritten As Date = IO.File.GetLastWriteTimeUtc(PathFilename)
        Response.ShowDialog(Me)

        ' The prompt appears only when the assistant wrote AIQuery.sqldb while it was open, so
        ' neither an earlier session's SQL nor a missing file is offered.
        If IO.File.GetLastWriteTimeUtc(PathFilename) > LastWritten AndAlso WarningMsg("Do you want to replace the SQL string with the results from the AI Assistant?") = DialogResult.OK Then
            'Replace the SQL with the AI response
            txtSQL.Text = IO.File.ReadAllText(PathFilename)
        End If
    End Sub

    ''' <summary>
    ''' Filter the view on the schema
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        ' Static keeps the last filter text across clicks, so reopening the dialog shows the
        ' previous filter.
        Static strFilter As String = ""

        Dim frm As New frmFilter

        With frm
            .DataGrid = dgSchemaTable
            .txtFilterString.Text = strFilter
            .ShowDialog(Me)
            ' The text is read before Dispose, while the dialog's controls are still usable.
            strFilter = .txtFilterString.Text
            .Dispose()
        End With
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.UsersGuide, enumHelpTopics.frmDBExplorer)
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Dim fDlg As New OpenFileDialog()

        'Setup the initial directory
        With fDlg
            .AddExtension = True
            .AutoUpgradeEnabled = True
            ' Both .sqldb and .sql files can be loaded, but Save writes only .sqldb.
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".sqldb"
            .Filter = "WRDB Database Explorer SQL (*.sqldb)|*.sqldb|Saved SQL Queries (*.sql)|*.sql"
            .InitialDirectory = WRDBPath()
            .Multiselect = False

            'Show the dialog
            If .ShowDialog(Me) = DialogResult.OK Then txtSQL.Text = IO.File.ReadAllText(.FileName)
        End With
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim fDlg As New SaveFileDialog()

        'Setup the initial directory
        With fDlg
            .AddExtension = True
            .AutoUpgradeEnabled = True
            .CheckPathExists = True
            .DefaultExt = ".sqldb"
            .Filter = "WRDB Database Explorer SQL (*.sqldb)|*.sqldb"
            .InitialDirectory = WRDBPath()

            'Show the dialog
            If .ShowDialog(Me) = DialogResult.OK Then System.IO.File.WriteAllText(.FileName, txtSQL.Text)
        End With
    End Sub

    'Seach for text
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click, mnuSearch.Click
        ' Search is delegated to the main form's Edit menu command rather than handled here.
        MainForm.mnuEditSearch.PerformClick()
    End Sub

    Private Sub btnToggleType_Click(sender As Object, e As EventArgs) Handles btnToggleType.Click
        With Project
            For Each strItem As String In lstTables.SelectedItems
                'Toggle the state of the selected tables as major or minor
                If .MasterTableList.Contains(strItem, System.StringComparer.OrdinalIgnoreCase) Then
                    .MasterTableRemove(strItem)
                Else
                    .MasterTableAdd(strItem)
                End If
            Next
        End With

        'Save the Project
        Project.SavePreferences()

        'Update the list of tables
        FillTableList()
    End Sub

    Private Sub cboTableType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTableType.SelectedIndexChanged
        'Reload the list of tables
        FillTableList()
    End Sub
End Class
