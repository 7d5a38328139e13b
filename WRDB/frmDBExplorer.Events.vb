' Loads and saves the explorer's settings and handles the view, schema-change and run-SQL buttons,
' and finds duplicate records by building a key per row. Each long-running handler pairs TaskStart
' with TaskEnd in a Finally block, and links a CancellationTokenSourceEx to the form's
' Cancellation. The handlers that can alter tables refill the table list when they finish. The
' RecID list from FindDuplicatesAsync drives the display and batch deletion in
' Show_Delete_Duplicates.
Imports WRDB.Data
Imports System.Threading

Partial Public Class frmDBExplorer

    Private Sub frmDBExplorer_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        ' FormClosed saves the timeout chosen here and restores this one, and removes this handler.
        PriorTimeout = Project.DB.CommandTimeout
        ' The stored timeout, read with Val, replaces the provider's value; with nothing stored,
        ' the prior timeout is kept.
        Project.DB.CommandTimeout = Val(GetSetting("WRDB6", "DBExplorer", "Timeout", PriorTimeout))
        txtSQL.Text = GetSetting("WRDB6", "DBExplorer", "LastSQL", "")
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf DomainExceptionHandler
        dgvResults = New Controls.DGVEditor(dgResults)
        ' FillTableList tests these prefixes.
        cboTableType.Items.AddRange({"All Tables", "Working Tables", "Master Tables", "Support Tables", "Temporary Tables", "Non-WRDB Tables", "Views"})
        cboTableType.SelectedIndex = 0
        ' UpdateDBInfo is an Async Sub and is not awaited, so Load finishes while the schema
        ' version is still loading.
        UpdateDBInfo()
        SetTimeoutTooltip()
    End Sub

    ''' <summary>View contents of selected table: WRDB data tables open in a browser, others in a table viewer.</summary>
    Private Async Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click, mnuView.Click
        Dim TableName As String = CStr(lstTables.SelectedItem)
        If String.IsNullOrEmpty(TableName) Then Return
        Try
            ' Data tables open through the main form; any other table loads every row, with no row
            ' limit, into a modal viewer.
            If Project.IsDataTable(TableName) Then
                Await MainForm.OpenDataTableAsync(TableName, prog)
            Else
                Using cts As New CancellationTokenSourceEx(Cancellation)
                    TaskStart($"Getting data for {TableName}")
                    Dim frm As New frmTableViewer
                    With frm.dgTable
                        .DefaultCellStyle.NullValue = "<Null>"
                        .DataSource = Await Project.DB.CreateDataTableAsync($"SELECT * FROM {Project.DB.FullTableName(TableName)}", cts.Token)
                    End With
                    frm.Text = $"WRDB Table Viewer: {TableName}"
                    ' Status is cleared before the modal viewer opens; the Finally block calls
                    ' TaskEnd again.
                    TaskEnd()
                    frm.ShowDialog(Me)
                    frm.Dispose()
                End Using
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Project)
        Finally
            TaskEnd()
        End Try
    End Sub

    ''' <summary>Change structures of all selected tables to the selected schema version.</summary>
    Private Async Sub btnSchema_Click(sender As Object, e As EventArgs) Handles btnSchema.Click, mnuSchema.Click
        If lstTables.SelectedItems.Count = 0 OrElse Not HasTablePermissions(Project) Then Return
        Dim Version As clsProject.enumSchemaVersion = MainForm.SelectSchemaVersion()
        ' An Unknown version ends the handler before the warning, so nothing is changed.
        If Version = clsProject.enumSchemaVersion.Unknown Then Return
        If WarningMsg($"The {lstTables.SelectedItems.Count} selected tables will be changed to schema {Version.ToFmt}; data may be truncated when an older version is chosen. Continue?", "", Nothing, False, "WRDB Warning") <> DialogResult.OK Then Return
        Try
            Using cts As New CancellationTokenSourceEx(Cancellation)
                ' Tables are converted in selection order, and the first failure stops the loop;
                ' tables converted before it keep the new schema.
                For Each TableName As String In lstTables.SelectedItems
                    TaskStart($"Changing the structure of {TableName}...")
                    If Not Await Project.ChangeTableSchemaAsync(TableName, Version, prog, cts.Token) Then
                        WarningMsg($"Unable to change the structure of table {TableName} to schema {Version.ToFmt}.")
                        Exit For
                    End If
                Next
            End Using
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Project)
        Finally
            TaskEnd()
            ' The list is refilled even after an error or cancellation, so it shows any tables
            ' that were already converted.
            FillTableList()
        End Try
    End Sub

    ''' <summary>Select SQL file and run it.</summary>
    Private Async Sub btnRunSQL_Click(sender As Object, e As EventArgs) Handles btnRunSQL.Click
        Dim FileName As String
        Using dlg As New OpenFileDialog With {.Title = "Select SQL File to Run", .Filter = "SQL files (*.sql)|*.sql|All files (*.*)|*.*", .InitialDirectory = WRDBPath()}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            FileName = dlg.FileName
        End Using
        Try
            Using cts As New CancellationTokenSourceEx(Cancellation)
                TaskStart($"Running {IO.Path.GetFileName(FileName)}...")
                ' The whole file is passed as one command text.
                Await Project.DB.ExecuteNonQueryAsync(IO.File.ReadAllText(FileName), cts.Token)
            End Using
        Catch ex As DbSqlException
            WarningMsg(ex.Message)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Project)
        Finally
            TaskEnd()
            FillTableList()
        End Try
    End Sub

    ''' <summary>
    ''' RecIDs of the records of TableName that repeat an earlier record in the comma-separated fields (each
    ''' group's first record, in RecID order, is kept); RoundResult compares Result to 4 significant figures.
    ''' </summary>
    Private Async Function FindDuplicatesAsync(TableName As String, RoundResult As Boolean, FieldList As String, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of List(Of Integer))
        ' "STATION_ID, DATE_TIME" gives the two fields STATION_ID and DATE_TIME, each passed
        ' through GetValidObjectName in the query.
        Dim Fields = FieldList.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(f) f.Trim).ToList
        ' No fields gives an empty list, which the caller reports as no duplicates.
        If Fields.Count = 0 Then Return New List(Of Integer)
        Dim dt As DataTable = Await Project.DB.CreateDataTableAsync($"SELECT RecID,{String.Join(",", Fields.Select(Function(f) Project.DB.GetValidObjectName(f)))} FROM {Project.DB.FullTableName(TableName)} ORDER BY RecID", ct)
        ' A Nothing table is passed on as Nothing, and Show_Delete_Duplicates then returns False.
        If dt Is Nothing Then Return Nothing
        Dim Seen As New HashSet(Of String), RecIDs As New List(Of Integer)
        For Each dr As DataRow In dt.Rows
            ct.ThrowIfCancellationRequested()
            Dim Key As New Text.StringBuilder
            For i = 1 To dt.Columns.Count - 1
                Dim v = dr(i)
                ' G4 keeps four significant figures, so 12.341 and 12.344 both become "12.34" and
                ' compare equal.
                If RoundResult AndAlso dt.Columns(i).ColumnName.Equals("Result", StringComparison.OrdinalIgnoreCase) AndAlso Not IsDBNull(v) Then v = CDbl(v).ToString("G4")
                ' Null becomes ChrW(0), and each value is followed by ChrW(1), so the field pairs
                ' ("ab","c") and ("a","bc") give different keys.
                Key.Append(If(IsDBNull(v), ChrW(0), v.ToString)).Append(ChrW(1))
            Next
            ' Rows arrive in RecID order, so the first record with a key is kept; if RecIDs 5, 9
            ' and 12 share a key, 9 and 12 are returned.
            If Not Seen.Add(Key.ToString) Then RecIDs.Add(CInt(dr(0)))
        Next
        Return RecIDs
    End Function

End Class
