' Event handlers for the database explorer's Execute, Export and Import buttons. Execute takes the
' SQL typed into txtSQL and shows the rows of a plain SELECT in dgResults. Any other statement is
' run as a non-query after a one-time warning, and then up to 1000 rows of the table named after
' FROM, UPDATE or INTO are reloaded into the grid. Export and Import hand each selected table to
' the main form's routines. Each handler wraps its work in TaskStart and TaskEnd.
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports Oracle.ManagedDataAccess.Types
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmDBExplorer
    Inherits System.Windows.Forms.Form

    Private Async Sub btnExecute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExecute.Click

        Dim TempTable As DataTable
        Dim MainTable As String
        Dim WorkText As String
        Dim TempStrings() As String
        Dim i As Integer
        Dim RC As Integer
        Dim ShouldRefresh As Boolean

        Try
            TaskStart("Executing Query...")
            MainTable = ""

            'find main table in query
            TempStrings = txtSQL.Text.Split({" "c, CChar(vbCr)})
            ' The loop stops one short of the last token so that i + 1 is always in range; for
            ' example, "DELETE FROM Results WHERE x=1" gives MainTable "Results".
            For i = 0 To TempStrings.Length - 2
                If TempStrings(i).ToUpper = "FROM" Or TempStrings(i).ToUpper = "UPDATE" Or TempStrings(i).ToUpper = "INTO" Then
                    MainTable = Trim(TempStrings(i + 1))
                    Exit For
                End If
            Next i

            txtSQL.Text = fixLikeWildcards(txtSQL.Text)
            ErrorAlreadyDisplayed = False

            'is this an actual query?
            TempTable = New DataTable
            ' Line breaks become spaces, and trailing semicolons and spaces are stripped, so
            ' "SELECT *\r\nFROM T;" becomes "SELECT * FROM T".
            WorkText = txtSQL.Text.Replace(vbCrLf, vbLf).Replace(vbLf, " ").Trim(";"c, " "c)
            ' SELECT INTO is sent down the non-query path because it creates a table rather than
            ' returning rows.
            If WorkText.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) And Not WorkText.StartsWith("SELECT INTO", StringComparison.OrdinalIgnoreCase) Then
                If Await Project.DB.CreateDataTableAsync(TempTable, WorkText) Then dgResults.DataSource = TempTable
            Else

                ShouldRefresh = True

                If Not ExecuteAlreadyWarned Then
                    ' Leaving here still runs the Finally block, so TaskEnd is called.
                    If WarningMsg("The SQL statement you entered may modify or delete existing tables, and the operation cannot be undone. Are you sure you want to continue?\n\n(This message will not be repeated this session.)") = DialogResult.Cancel Then Exit Sub
                    ExecuteAlreadyWarned = True
                End If

                RC = Await Project.DB.ExecuteNonQueryAsync(WorkText)
                ' RC carries either this exception code or the count of affected rows.
                If RC = clsProject.enumNonQueryExceptions.SQLCommandException Then
                    MessageBox.Show(String.Format("Query could Not be executed; error message was:\n\n{0}", Project.DB.LastException).ToFmt, "Database Explorer", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show($"Query was successfully executed; {RC:N0} records were affected.", "Database Explorer", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                'select all records from the main table defined in the query (if any), in case whatever function we did modified anything
                If MainTable.StartsWith("(") Then Exit Sub
                dgResults.DefaultCellStyle.NullValue = "<Null>"
                ' Each database type needs its own syntax to cap the reload at 1000 rows.
                Select Case Project.DB.DatabaseType
                    Case clsDB.enumDBType.MySQL, clsDB.enumDBType.SQLite
                        WorkText = $"SELECT * FROM {Project.DB.FullTableName(MainTable)} LIMIT 1000"
                    Case clsDB.enumDBType.Oracle
                        WorkText = $"SELECT * FROM {Project.DB.FullTableName(MainTable)} WHERE ROWNUM<=1000"
                    Case Else
                        WorkText = $"SELECT TOP 1000 * from {Project.DB.FullTableName(MainTable)}"
                End Select
                ' If no table name was found, the grid keeps whatever it showed before.
                Dim IsOK As Boolean = MainTable <> ""
                If IsOK Then IsOK = Await Project.DB.CreateDataTableAsync(TempTable, WorkText)
                If IsOK Then dgResults.DataSource = TempTable
            End If

            ' The formatting reads column types from the DataTable by index, so it relies on the
            ' grid columns matching the DataTable's column order.
            For i = 0 To dgResults.ColumnCount - 1
                With dgResults.Columns(i)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    If dgResults.DataSource.Columns(i).DataType Is GetType(String) Then
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf dgResults.DataSource.Columns(i).DataType Is GetType(Boolean) Then
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ElseIf dgResults.DataSource.Columns(i).DataType Is GetType(DateTime) Then
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .DefaultCellStyle.Format = MyDateTimeFormat
                    Else
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'works for both ints and doubles
                    End If
                    .DefaultCellStyle.NullValue = "<Null>"
                End With
            Next i
            dgResults.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)

            ' Other open forms are refreshed only after a statement that may have changed data.
            If ShouldRefresh Then Await modWRDB.RefreshAllFormsAsync(prog)

            ' The cached schema is reset and the table list refilled so that tables created or
            ' dropped by the statement show up.
            Project.DB.ResetSchema()
            FillTableList()

        Catch ex As DbSqlException
            ' Database errors are shown as a warning, while any other exception goes to the error
            ' form.
            WarningMsg(ex.Message)

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        Finally
            TaskEnd()
        End Try

    End Sub

    Private Async Sub btnExport_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnExport.Click, mnuExport.Click

        Dim bSingleTable As Boolean
        ' The flag is true when more than one table is selected. It is passed to the export
        ' routine and triggers the closing message about where the files were written.
        bSingleTable = (lstTables.SelectedItems.Count > 1)
        For Each CurItem As String In lstTables.SelectedItems
            TaskStart($"Exporting table {CurItem}...")
            ' A False result stops the export of any tables that remain.
            If Not Await modWRDB.MainForm.ExportFileAsync(CurItem, prog, True, bSingleTable, "", "") Then Exit For
        Next
        TaskEnd()

        ' Backslashes are doubled because message text uses backslash sequences such as \n for
        ' line breaks.
        If bSingleTable Then WarningMsg($"All exported files are located in {WRDBPath().Replace("\", "\\")}")

    End Sub

    Private Async Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click, mnuImport.Click

        ' Support tables skip the schema check; any other table must pass it or the import is
        ' abandoned.
        If Not Project.IsSupportTable(CStr(lstTables.SelectedItem)) Then
            ' Support tables skip this schema check, while any other table that fails it abandons
            ' the import.
            If Not Await modWRDB.MainForm.CheckDataTableSchemaAsync(CStr(lstTables.SelectedItem), prog) Then Exit Sub
        End If

        ' The flag shows the replace-all warning only once per session.
        If Not AlreadyWarnedImport Then
            If MessageBox.Show("This routine will attempt to directly import data into the selected table, replacing all records. The import file must be tab-delimited with the appropriate column headings on the first line. Unlike the data import function on the Edit menu, it does no data validation or field mapping (but it is very fast). Are you sure you want to continue?", "Import Text", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub
            AlreadyWarnedImport = True
        End If

        TaskStart("Importing table...")

        ' The linked cancellation source is disposed only after both the import and the form
        ' refresh have finished.
        Using Cancel2 As New CancellationTokenSourceEx(Cancellation)
            Await modWRDB.MainForm.EditImport(CStr(lstTables.SelectedItem), "", prog, Cancel2.Token)
            TaskEnd()
            Await modWRDB.RefreshAllFormsAsync(prog)
        End Using

    End Sub

End Class
