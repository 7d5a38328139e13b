Option Explicit On
Option Infer On

Imports System.IO
Imports System.Text
Imports System.Data.Common

Partial Public MustInherit Class clsDB
    Implements IDisposable

#Region "Tasks"

    ''' <summary>
    ''' This function attempts to drop the table. It first drops a view of the same name, and if that succeeds it drops the table when the table exists.
    ''' </summary>
    ''' <param name="TableName">Table or View to drop</param>
    ''' <returns>True when done. An exception from dropping the table is passed on.</returns>
    Public Async Function DropTableAsync(TableName As String) As Task(Of Boolean)
        ' The table is dropped only when the view step reports success, so a name used by a view
        ' never reaches DROP TABLE.
        If Await DropViewAsync(TableName) Then
            If Await TableExistsAsync(TableName) Then
                ResetSchema()
                Await ExecuteNonQueryAsync($"DROP TABLE {FullTableName(TableName)}")
            End If
        End If
        ' True whether or not anything existed to drop.
        Return True
    End Function

    ''' <summary>
    ''' This function attempts to drop the View. It drops the View only if it exists.
    ''' </summary>
    ''' <param name="ViewName">View to drop</param>
    ''' <returns>True if successful. False if an error occurred.</returns>
    Public Async Function DropViewAsync(ViewName As String) As Task(Of Boolean)
        Try
            ResetSchema()
            If Await ViewExistsAsync(ViewName) Then
                Await ExecuteNonQueryAsync($"DROP VIEW {ViewName}")
            End If
        Catch
            ' Any exception from the existence check or the drop is turned into False here.
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' This function exports a table to a file designated by ExportFileName.
    ''' If the SQLString parameter is an empty string, its assumed that tableName parameter is a table to read from,
    ''' else if SQLString is provided, tableName is actually the name of the table or view used by the SQL.
    ''' As an alternative you can provide an SQL with SQLString and leave tableName empty. Obviously you'd use
    ''' this option when you're formulating a JOIN query and do not have a string which can be identified as the
    ''' table name.
    ''' </summary>
    ''' <param name="TableName">Name of the table (or view) which will be exported if SQLString is an EMPTY STRING. Or name of the Table/View matching SQLString. Or just leave empty if SQLString has been filled (a JOIN statement).</param>
    ''' <param name="ExportFileName">Name of the file to which the table will be exported.</param>
    ''' <param name="SQLString">Retrieve only records matching this SQL</param>
    ''' <param name="prog">Progress object, may be Nothing</param>
    ''' <param name="ct">Cancellation token</param>
    ''' <returns>True if table exports successfully, False if the source table doesn't exist or the export was cancelled. An exception is thrown if operation fails for other reasons.</returns>
    Public Overridable Async Function ExportTableAsync(TableName As String, ExportFileName As String, SQLString As String,
                                                       prog As IProgress(Of clsProgress),
                                                       ct As Threading.CancellationToken,
                                                       Optional UseCurrentCulture As Boolean = False) As Task(Of Boolean)
        ' Both Nothing and an empty string are rejected.
        If String.IsNullOrEmpty(ExportFileName) Then Throw New ArgumentNullException("The ExportFileName argument must be provided to ExportTableAsync.")

        Dim _tableExists As Boolean = Await TableExistsAsync(TableName)
        Dim _viewExists As Boolean = Await ViewExistsAsync(TableName)
        ' With SQLString supplied, the export goes ahead even when TableName names neither a table
        ' nor a view, which is how JOIN queries with an empty TableName get through.
        If (_tableExists Or _viewExists) = False AndAlso String.IsNullOrEmpty(SQLString) Then
            Return False ' Silently return false if the table doesn't exist and no SQL was provided
        End If

        Dim sw As New Stopwatch
        sw.Start()
        prog?.Report(New clsProgress($"Exporting {Proper(TableName)}...", 0, True))

        ' The record count is the divisor for the progress percentage.
        Dim recs As Integer = -1
        If SQLString = "" Then
            recs = Await GetRecordCountAsync(TableName, 5, Nothing)
            SQLString = $"SELECT * FROM {FullTableName(TableName)}"
        Else
            recs = Await GetRecordCountAsync(SQLString, 5, Nothing)
        End If

        Using conn = CreateConnection() ' Using a new, separate, connection prevents collision with any open transaction (SQLite).
            Await conn.OpenAsync()
            Using schema = Await GetSchemaTableAsync(SQLString, conn)
                Using rd = Await ExecuteReaderAsync(SQLString, conn)
                    If rd Is Nothing Then
                        Return False
                    End If

                    ' One buffer sized to the reader's column count, reused for every row.
                    Dim DataRecord(rd.FieldCount - 1) As Object
                    Dim Delimeter As String = vbTab
                    ' Case-insensitive, so "data.Csv" gets commas; every other extension gets
                    ' tabs.
                    If Path.GetExtension(ExportFileName).ToUpper = ".CSV" Then Delimeter = ","

                    ' False overwrites any existing file rather than appending.
                    Using sw2 = New IO.StreamWriter(ExportFileName, False, Encoding.UTF8, 4096) With {.AutoFlush = False}
                        Dim line_nr As Long = 0
                        Dim HasData As Boolean = False
                        Dim record_id_column = -1
                        Dim date_time_column = -1

                        ' Create the header from the column names
                        For ColumnIdx As Integer = 0 To schema.Rows.Count - 1
                            Dim ColumnName As String = CStr(schema.Rows(ColumnIdx).Item("ColumnName"))
                            ' RECID is left out of the header and, further down, out of every data
                            ' line.
                            If ColumnName.ToUpper = "RECID" Then
                                record_id_column = ColumnIdx
                            Else
                                If ColumnName.ToUpper = "DATE_TIME" Then
                                    date_time_column = ColumnIdx
                                End If
                                ' HasData keeps a delimiter off the first written name, even when
                                ' RECID is the first column.
                                sw2.Write(IIf(HasData, Delimeter, "") & ColumnName)
                                HasData = True
                            End If
                        Next

                        If Not Await Task.Run(Async Function()
                                                  While rd.Read

                                                      ' Counted before the cancellation check, so a
                                                      ' cancelled row still advances the count.
                                                      line_nr += 1
                                                      ' Checked once per row. On cancel the writer is
                                                      ' still disposed, so the rows written so far stay in
                                                      ' the file, and the progress is not cleared.
                                                      If ct.IsCancellationRequested Then
                                                          Return False
                                                      End If

                                                      rd.GetValues(DataRecord)
                                                      For columnIdx = 0 To rd.FieldCount - 1
                                                          ' When a RECID column exists, its value replaces the
                                                          ' running row count, so progress follows RECID
                                                          ' rather than the row position.
                                                          If columnIdx = record_id_column Then line_nr = CLng(DataRecord(record_id_column))
                                                          If columnIdx = date_time_column Then ls_date_time = Nz(DataRecord(columnIdx), CStr(Nothing))
                                                          ' Each value goes through ToString first. A DBNull
                                                          ' becomes an empty string.
                                                          DataRecord(columnIdx) = FixColumnForExport(rd, DataRecord(columnIdx).ToString)
                                                      Next

                                                      ls_line_nr = line_nr
                                                      If line_nr Mod 100 = 1 Then
                                                          prog?.Report(New clsProgress($"Exporting {Proper(TableName)}...", CInt(100 * line_nr / recs), True))
                                                      End If

                                                      ' The line break is written before each record, so
                                                      ' the file ends without a trailing newline.
                                                      sw2.WriteLine()
                                                      ' Joins every value except the RECID column with the
                                                      ' chosen delimiter.
                                                      sw2.Write(DataRecord.Where(Function(x, i) i <> record_id_column).Select(Function(x) x.ToString).Aggregate(Function(x, y2) $"{x}{Delimeter}{y2}"))
                                                  End While   ' rd.Read
                                                  Return True
                                              End Function) Then
                            Return False
                        End If
                    End Using ' sw2
                End Using ' rd
            End Using ' schema
        End Using ' conn
        ' Reached only on success. The early False returns skip this.
        prog?.Report(New clsProgress())   ' Clear progress bar/text
        Return True
    End Function

    ''' <summary>
    ''' This function fills a new DataTable using the existing DataAdapter.
    ''' This is done best when PopulateDataTableAsync() is called first, so that a SELECT * FROM ... can be used.
    ''' In situations where the table is huge (e.g. 20k+ records) a refresh of the table might not always be desired.
    ''' Pagination might be applied and records are then loaded in chunks. A new filter might also be used to remove
    ''' some records. These things can all be done with this function. 
    ''' </summary>
    ''' <param name="da">the link to the existing DataTable populated with PopulateDataTableAsync</param>
    ''' <param name="prog">Progress object, may be Nothing</param>
    ''' <param name="ct">Cancellation token</param>
    ''' <returns>The newly filled DataTable.</returns>
    Public Async Function FillDataTableAsync(da As DbDataAdapter,
                                             prog As IProgress(Of clsProgress),
                                             ct As Threading.CancellationToken) As Task(Of DataTable)
        Dim dt As New DataTable
        ' Fill runs on a worker thread so the caller's thread is not blocked while rows load.
        Await Task.Run(Sub()
                           Call da.Fill(dt)
                       End Sub)
        prog?.Report(Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' This function populates and returns a new DataTable by creating a table adapter for the SQLString parameter.
    ''' </summary>
    ''' <param name="SqlString">SQL to populate the DataTable with.</param>
    ''' <returns>The newly populated DataTable.</returns>
    Public Async Function FillDataTableAsync(SqlString As String) As Task(Of DataTable)
        Dim _dt = New DataTable()
        Await CreateTableAdapterAsync(_dt, SqlString)
        Return _dt
    End Function

#End Region

End Class
