' Finds values in data-table fields such as Station_ID or PCode that have no matching record in
' the support table for that field, and lists each one in a results grid. The check handler builds
' the table list, calls CheckRecords once per table, and fills the grid. The update handler then
' inserts a placeholder support record for each listed value, and the link handler opens the
' checked data tables. Cancellation is shared by the check, the update loop, the Close/Cancel
' button and form closing.
Imports WRDB.Data
Imports WRDB.Controls

Public Class frmCheckTables
    Private Cancellation As New clsCancellation

    Private dgvResults As DGVEditor
    Private IsCancelled As Boolean = False
    Private ProgressHandler As IProgress(Of clsProgress) = Nothing

    Public Sub New(prog As IProgress(Of clsProgress))
        InitializeComponent()
        ProgressHandler = prog
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Cancels any running check first, so the same button serves as Cancel while a check runs.
        ' If the caption was "Cancel", the form stays open and only the caption changes back.
        Cancellation.CancelAll()
        MainForm.WriteProgress()

        If btnClose.Text.Trim = "Close" Then Me.Close()

        btnClose.Text = "Close"

    End Sub

    Private Sub frmCheckTables_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused whenever the shared Cancellation object reports that it is not OK to
        ' cancel.
        e.Cancel = Not Cancellation.IsOKtoCancel
    End Sub


    Private Sub frmCheckTables_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        IsCancelled = True

        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmCheckTables_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
            ' Defaults the scope to the first choice, the active browser's table.
            cboTables.SelectedIndex = 0

            lnkOpen.Visible = False
            dgResults.Visible = False
            dgvResults = New DGVEditor(dgResults)

            AdjustControlImagesDpiScale(Me)
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Async Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click
        Dim ct As New CancellationTokenSourceEx(Cancellation)
        Try
            btnCheck.Enabled = False
            lnkOpen.Visible = False
            UseWaitCursor = True

            dgResults.Visible = False
            btnCheck.Enabled = False
            btnClose.Text = "Cancel"

            'Initialize Results table
            Dim dt As New DataTable
            With dt
                .Columns.Add("Data Table Name", GetType(String))
                .Columns.Add("Support Table Name", GetType(String))
                .Columns.Add("Field Name", GetType(String))
                .Columns.Add("Missing Value", GetType(String))
            End With

            Dim proj As clsProject = Project
            Dim tables As New List(Of String)

            ' Index 0 checks the active browser's table, 1 checks every open Working or Master
            ' browser table, and 2 checks every table in the project database.
            Select Case cboTables.SelectedIndex
                Case 0
                    tables.Add(ActiveBrowser.TableName)
                Case 1
                    For Each frm In WRDBForms
                        If TypeOf frm.Value Is frmBrowser Then
                            Dim br As frmBrowser = frm.Value
                            If br.TableType = clsProject.enumTableTypes.Working Or
                               br.TableType = clsProject.enumTableTypes.Master Then
                                tables.Add(br.TableName)
                            End If
                            br = Nothing
                        End If
                    Next

                Case 2
                    tables = proj.DB.GetTableList
            End Select
            tables.Sort()

            For i = 0 To tables.Count - 1
                Dim tblName As String = tables(i)
                Dim tbltype = proj.GetTableType(tblName)
                ' Each table is filtered again here, because the list from index 0 or 2 may
                ' include other table types.
                If (tbltype <> clsProject.enumTableTypes.Working _
                    And tbltype <> clsProject.enumTableTypes.Master) Then Continue For

                MainForm.WriteProgressOverall($"Searching table {tblName};", i, tables.Count - 1)
                ' A False result means a schema failure, an error or a cancellation, so the
                ' remaining tables are skipped. Rows already added to dt are still shown.
                If Not Await CheckRecords(tblName, dt, ProgressHandler, ct.Token) Then
                    Exit For
                End If
            Next


            MainForm.WriteProgress()
            proj = Nothing

            With dgResults
                .DataSource = dt

                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ReadOnly = True
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToOrderColumns = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False

                For i = 0 To .Columns.Count - 1
                    .Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
                Next
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
                ' Sizing to all cells reads every row, so grids of 100 rows or more are sized only
                ' from the rows on screen.
                If .RowCount < 100 Then
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                Else
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                End If
                .Visible = True
            End With

        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        Finally
            btnCheck.Enabled = True
            ' The open link is offered only for the whole-database scope, and only when something
            ' was found.
            If cboTables.SelectedIndex = 2 Then
                lnkOpen.Visible = dgResults.RowCount > 0
            End If

            btnUpdate.Enabled = dgResults.RowCount > 0
            btnClose.Text = "Close"
            btnCheck.Enabled = True

            UseWaitCursor = False

            MainForm.WriteProgress()
            ct.Dispose()
        End Try
    End Sub


    Private Async Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Dim addedRecords As New List(Of String)
        ' Grid columns 1 to 3 hold the support table, the field name and the missing value. Column
        ' 0, the data table, is ignored here.
        For row As Integer = 0 To dgResults.RowCount - 1
            Dim TableName As String = dgResults.Item(1, row).Value
            Dim Ftype As String = dgResults.Item(2, row).Value
            Dim ftValue As String = dgResults.Item(3, row).Value

            ' The key stops duplicate inserts when several data tables report the same missing
            ' value, e.g. "Stations", "Station_ID" and "A1" give "StationsStation_IDA1".
            Dim rcdId As String = TableName & Ftype & ftValue

            If Not addedRecords.Contains(rcdId) Then
                ' Doubling single quotes keeps the literal valid, e.g. O'Neil becomes O''Neil.
                Dim sqlValue As String = Replace(ftValue, "'", "''")
                Dim sql As String = $"INSERT INTO {Project.FullTableName(TableName)} ({Ftype}) VALUES ('{sqlValue}')"
                ' Inserts into these two tables also set a Create_Update timestamp.
                If TableName = "Stations" OrElse TableName = "PCodes" Then
                    sql = $"INSERT INTO {Project.FullTableName(TableName)} ({Ftype},Create_Update) VALUES ('{sqlValue}',{Project.DB.SQLDateTime(Now)})"
                End If

                Dim ret As Integer = Await Project.DB.ExecuteNonQueryAsync(sql)
                If ret = clsProject.enumNonQueryExceptions.SQLCommandException Then
                    ' Choosing Cancel ends the update here, skipping the closing message and the
                    ' opening of the support tables. Any other answer goes on to the next row.
                    If WarningMsg("Unable to add new records to table. Do you want to continue trying to update Support tables?", sql, Nothing, False, "WRDB Warning") = System.Windows.Forms.DialogResult.Cancel Then
                        Return
                    End If
                End If

                ' The key is recorded even after a failed insert, so the same value is not tried
                ' again.
                addedRecords.Add(rcdId)
            End If

            'check if user cancelled
            MainForm.WriteProgress("Updating Support tables...", row, dgResults.RowCount - 1, True)

            If Cancellation.IsCancellationRequested() Then Exit For
        Next

        WarningMsg("All indicated support tables have been updated with the missing records. You now need to edit the Support tables to add additional information to the placeholder records that were just added (e.g., Name, Description, etc.).", "", Nothing, False, "Check Tables")

        btnUpdate.Enabled = False
        dgResults.Visible = False

        MainForm.mnuFileOpenSupport.PerformClick()
    End Sub

    ''' <summary>
    ''' Returns True only when every applicable field has been compared. Missing values are appended
    ''' to dt as rows in the order data table, support table, field, value.
    ''' </summary>
    Private Async Function CheckRecords(TableName As String, dt As System.Data.DataTable,
                                        prog As IProgress(Of clsProgress), ct As System.Threading.CancellationToken) As Task(Of Boolean)
        Try
            ' Returns False without comparing any field if the schema check fails.
            If Not Await MainForm.CheckDataTableSchemaAsync(TableName, prog) Then Return False

            ' The two arrays pair by index: field j of the data table is looked up in support
            ' table j, e.g. j = 6 compares Units with the Validation table.
            Dim DataTables() As String = {"Station_ID", "PCode", "CCode", "RCode", "Agency", "PQual", "Units", "Sample_Type", "Test_Type"}
            Dim SupportTables() As String = {"Stations", "PCodes", "CCodes", "RCodes", "Agencies", "Validation", "Validation", "Validation", "Validation"}
            Dim SupportRecords As List(Of String)
            Dim MissingFields As List(Of String)

            For j As Integer = 0 To DataTables.Length - 1
                ' Schemas older than 2.5 check only the first five fields, up to Agency.
                If (Project.SchemaVersion < 2.5 And j >= 5) Then Continue For

                ' Progress is reported only when IsTimeElapsed(500) returns True, not once per
                ' field.
                If IsTimeElapsed(500) Then prog.Report(New clsProgress($"Field = {DataTables(j)}", j, DataTables.Length - 1))
                SupportRecords = Await Project.DB.GetRecordListAsync(TableName, DataTables(j))
                Dim supportValues As List(Of String) = Await Project.DB.GetRecordListAsync(SupportTables(j), DataTables(j))
                MissingFields = New List(Of String)
                For Each mf In SupportRecords

                    ' Blank values are ignored. List.Contains compares strings exactly, so values
                    ' that differ only in case are listed as missing.
                    If mf.Trim = "" OrElse supportValues.Contains(mf) Then Continue For
                    'add if the datatable record (DataTables(j)) does not exist in the Support table (SupportTables(j))
                    MissingFields.Add(mf)

                    ' Stopping here returns False, which also ends the caller's loop over the
                    ' tables.
                    If ct.IsCancellationRequested Then Return False
                Next

                For Each mf In MissingFields
                    dt.Rows.Add(TableName, SupportTables(j), DataTables(j), mf)
                    If ct.IsCancellationRequested Then Return False

                Next

            Next

            Return True

        Catch ex As Exception
            ' Errors are reported here; the caller then sees False and stops the check.
            frmError.ErrorMsg(, ex)
            Return False
        End Try
    End Function

    Private Async Sub lnkOpen_Click(sender As Object, e As EventArgs) Handles lnkOpen.LinkClicked
        For row As Integer = 0 To dgResults.RowCount - 1
            Dim tbl As String = dgResults.Rows(row).Cells(0).Value
            ' Tables whose key is already in WRDBForms are skipped, so tables that are already
            ' open are not opened again.
            If WRDBForms.ContainsKey(tbl) Then Continue For

            Await MainForm.OpenDataTableAsync(tbl, ProgressHandler, Nothing, "")
        Next
    End Sub

End Class
