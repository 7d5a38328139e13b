' Finds duplicate records in the table selected in lstTables, shows them, and can delete them. It
' also fills the database summary label. Show_Delete_Duplicates asks which fields to compare and
' gets the duplicate RecIDs from FindDuplicatesAsync. It shows the first batch in a frmTableViewer
' and, when deleting and confirmed, deletes the RecIDs in batches. Progress goes through the
' IProgress argument and is cleared on every exit path, and one cancellation token covers all
' database calls. UpdateDBInfo reads file or server details and the schema version into
' lblDatabaseInfo.
Imports System.Drawing.Printing
Imports WRDB.Data
Imports WRDB.Controls
Imports System.Text
Imports System.Threading

Partial Public Class frmDBExplorer
    Inherits Form



#Region "Find Duplicates"
    ''' <summary>
    ''' Returns False on refusal, failure, a Nothing RecID list or an exception, and True otherwise,
    ''' including when the user cancels the dialog or the deletion. When Delete is False, only the
    ''' first batch is shown and nothing is deleted.
    ''' </summary>
    Private Async Function Show_Delete_Duplicates(Delete As Boolean, prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        ' Caps the rows loaded into the viewer; RecIDs beyond this in the first batch are still
        ' counted in the title.
        Const DisplayRowCount = 1000
        Try
            ' Built from Cancellation and disposed at the end; its token is passed to every async
            ' database call below.
            Using cts As New CancellationTokenSourceEx(Cancellation)
                ' Providers that require a primary key are refused before any dialog is shown.
                If Project.DB.IsPrimaryKeyRequired Then
                    WarningMsg("This routine is not available for this type of data provider.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If
                Dim dtDuplicates As New DataTable
                Dim strTable As String = lstTables.SelectedItem

                'prompt for fields
                Using frm As New frmSelectFields(strTable, $"{IIf(Delete, "Delete", "Display")} Duplicate Records", "&Fields (checked to use in comparison):", "&Round Result field when comparing")
                Dim ignoreFields As New List(Of String)
                ' System fields left unchecked by default; the match is exact and case-sensitive,
                ' so differently cased names stay checked.
                ignoreFields.AddRange({"RECID", "VALIDATED", "TRACK_ID", "CREATE_UPDATE", "OWNER", "BLOB"})
                'set default field checks
                For i = 0 To frm.lstFields.Items.Count - 1
                    If Not ignoreFields.Contains(CStr(frm.lstFields.Items(i))) Then
                        frm.lstFields.SetItemChecked(i, True)
                    End If
                Next

                ' Cancelling the field dialog skips everything and still returns True.
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    Dim orderby = ""
                    For i = 0 To frm.lstFields.Items.Count - 1
                        If frm.lstFields.GetItemChecked(i) Then
                            ' Builds a comma-separated list of checked names, e.g.
                            ' "STATION_ID,DATE_TIME,PCODE". It serves as the comparison list and
                            ' as ORDER BY, so duplicates appear next to each other.
                            orderby &= IIf(orderby = "", "", ",") & frm.lstFields.Items(i)

                        End If
                    Next

                    prog.Report(New clsProgress($"Finding duplicates in {strTable}"))
                    ' The checkbox labelled as the rounding option is passed through unchanged.
                    Dim recids = Await FindDuplicatesAsync(strTable, frm.chkOption.Checked, orderby, prog, cts.Token)
                    ' Nothing signals failure or cancellation inside the search.
                    If recids Is Nothing Then Return False
                    prog.Report(Nothing)

                    If recids.Count = 0 Then
                        WarningMsg($"No duplicate records exist in the selected table: {strTable}.", "", Nothing, False, "WRDB Warning")
                    Else

                        'load records into datatable
                        prog.Report(New clsProgress("Displaying duplicate records"))

                        'view tables
                        Dim rowLimit = 2000
                        Dim frmx As frmTableViewer


                        ' Walks the RecIDs in blocks of rowLimit. For example, 4,500 ids give
                        ' blocks starting at 0, 2000 and 4000, holding 2000, 2000 and 500 ids.
                        For iRecord = 0 To recids.Count - 1 Step rowLimit

                            Dim recstr = New StringBuilder
                            For j = 0 To rowLimit - 1
                                ' Stops the last, shorter block at the end of the list.
                                If iRecord + j > recids.Count - 1 Then Exit For
                                If j > 0 Then recstr.Append(",")
                                recstr.Append(recids(iRecord + j))
                            Next

                            ' Only the first block is displayed and confirmed; later blocks go
                            ' straight to the delete below.
                            If iRecord = 0 Then
                                prog.Report(New clsProgress("Loading duplicates into form for review..."))

                                frmx = New frmTableViewer
                                With frmx.dgTable
                                    .DefaultCellStyle.NullValue = "<Null>"
                                    Dim SQL As String

                                    ' Row limiting differs by SQL dialect: LIMIT for MySQL and
                                    ' Sqlite, ROWNUM for Oracle, and TOP for the rest.
                                    Select Case Project.DB.DatabaseType
                                        Case clsDB.enumDBType.MySQL, clsDB.enumDBType.Sqlite
                                            SQL = $"SELECT * from {Project.DB.FullTableName(strTable)}  WHERE RecID IN ({recstr}) ORDER BY {orderby} LIMIT {DisplayRowCount}"

                                        Case clsDB.enumDBType.Oracle
                                            ' ROWNUM is applied before ORDER BY here, so the rows
                                            ' kept are not the first in sorted order.
                                            SQL = $"SELECT * from {Project.DB.FullTableName(strTable)} WHERE RecID IN ({recstr}) AND ROWNUM<={DisplayRowCount} ORDER BY {orderby}"
                                        Case Else
                                            SQL = $"SELECT TOP {DisplayRowCount} * from {Project.DB.FullTableName(strTable)} WHERE RecID IN ({recstr}) ORDER BY {orderby}"
                                    End Select
                                    If Not Await Project.DB.CreateDataTableAsync(dtDuplicates, SQL, cts.Token) Then Return False
                                    .DataSource = dtDuplicates
                                    'disable image columns
                                    For j = 0 To dtDuplicates.Columns.Count - 1
                                        ' Binary columns are hidden, and an empty link column with
                                        ' the same header is added at the end of the grid.
                                        If dtDuplicates.Columns(j).DataType Is GetType(Byte()) Then
                                            .Columns(j).Visible = False
                                            Dim linkColumn = New DataGridViewLinkColumn
                                            linkColumn.HeaderText = .Columns(j).HeaderText
                                            linkColumn.DefaultCellStyle.NullValue = ""
                                            .Columns.Add(linkColumn)
                                        End If
                                    Next
                                    .AutoSize = True
                                End With
                                ' With 4,500 duplicates and 1,000 rows loaded, the title reads
                                ' "4,500 duplicate records in T (First 1,000 records)".
                                frmx.Text = $"WRDB Table Viewer: {recids.Count:N0} duplicate records in {strTable}{IIf(dtDuplicates.Rows.Count <> recids.Count, $" (First {dtDuplicates.Rows.Count:N0} records)", "")}{IIf(Delete, "--Close form to confirm deletion or cancel...", "")}"

                                prog.Report(Nothing)
                                ' Zero rows can occur if the records vanished between the search
                                ' and the load.
                                If dtDuplicates.Rows.Count = 0 Then
                                    WarningMsg($"No duplicate records exist in the selected table: {strTable}.", "", Nothing, False, "WRDB Warning")
                                Else
                                    frmx.ShowDialog(Me)
                                End If
                                frmx.Dispose()
                                dtDuplicates.Dispose()
                                frmx = Nothing

                                ' Leaves the loop when only displaying, or when the confirmation
                                ' returns Cancel; otherwise the first block is deleted next.
                                If Not Delete OrElse WarningMsg($"Are you sure you want to permanently delete these {recids.Count:N0} records?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit For

                            End If


                            'delete from main table
                            prog.Report(New clsProgress($"Deleting {iRecord:N0} duplicates in {strTable}", iRecord, recids.Count - 1, False))
                            ' Each block's DELETE reuses the RecID list built for that block.
                            Await Project.DB.ExecuteNonQueryAsync($"DELETE FROM {Project.FullTableName(strTable)} WHERE RecID IN ({recstr})", cts.Token)

                        Next

                        'update tracking
                        If Delete Then Project.UpdateTrackingRecord(strTable, Project.GetRecordCount(strTable, ""), True, Integer.MinValue)

                        prog.Report(Nothing)
                    End If
                End If
                End Using
            End Using
            Return True
        Catch ex As DbSqlException
            ' SQL errors get an extra note about raising the command timeout, since large tables
            ' make these queries slow.
            frmError.ErrorMsg("NOTE: because this command can take a long time to execute, it may be necessary to increase the command timeout setting at the bottom of the form.", ex, Nothing)
            Return False
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        Finally
            ' Clears the progress display on every path, including early returns and exceptions.
            prog.Report(Nothing)
        End Try
    End Function

#End Region
    Private Enum enumIndexAction
        None
        Create
        Drop
    End Enum

#Region "Browse"

    ''' <summary>
    ''' Async Sub, so callers cannot await it. Any exception is swallowed and leaves the label as it
    ''' was.
    ''' </summary>
    Private Async Sub UpdateDBInfo()

        Try
            Dim name_label As String, type_label As String, size_label As String, update_label As String
            name_label = ""
            type_label = ""
            size_label = ""
            update_label = ""

            Select Case Project.DB.DatabaseType
                ' File-based databases show the file name, size and last write time, while server
                ' databases show only the database name.
                Case clsDB.enumDBType.Access, clsDB.enumDBType.Sqlite
                    name_label = My.Computer.FileSystem.GetName(Project.DB.DataSource)
                    ' Bytes divided by 1,000,000 with no decimals, e.g. 12,400,000 bytes shows "12
                    ' Mb".
                    size_label = $"Size: {My.Computer.FileSystem.GetFileInfo(Project.DB.DataSource).Length / 1000000:0} Mb; "

                    update_label = $"Updated: {My.Computer.FileSystem.GetFileInfo(Project.DB.DataSource).LastWriteTime:g}; "
                Case Else
                    name_label = Project.DB.DatabaseName
                    size_label = ""
            End Select


            type_label = Project.DB.DatabaseType.ToString

            ' Must finish before SchemaVersion is read for the label.
            Await Project.GetSchemaVersionAsync()
            lblDatabaseInfo.Text = $"Database Name: {name_label}; Type: {type_label}; {size_label}{update_label}No. Tables: {Project.GetTableListAll.Count}; Table Permissions: {IIf(Project.HasTablePermissions, "Yes", "No")}; Views: {IIf(Project.HasViewPermissions, "Yes", "No")}; Schema: {Project.SchemaVersion.ToFmt}; Bypass Check: {IIf(Project.BypassSchemaChecks, "Yes", "No")}"

        Catch ex As Exception

        End Try

    End Sub


#End Region

End Class
