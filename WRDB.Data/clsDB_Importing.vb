' Loads a tab-delimited text file into a database table, one row at a time, and writes each row
' through prepared commands on a single connection and transaction. First it prepares the target
' table: it creates it from the template if it is missing, or empties it unless appending. Then it
' builds index maps between the file header, the template's DataColumns and the table's columns,
' and uses them to build the parameterized insert, update and key-count SQL. For each data row,
' the text values are converted according to the template column types. In append/update mode on
' an indexed table, the key count decides whether the row is inserted, updated or skipped. Rows
' that fail are logged to an errors file, which is opened afterwards if any row failed; otherwise
' it is deleted, and the last transaction is committed.
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Threading.Tasks
Imports CsvHelper
Imports CsvHelper.Configuration
Imports Microsoft.VisualBasic.FileIO
Imports WRDB.Data.Extensions_String

Partial Public MustInherit Class clsDB
   Implements IDisposable

   ''' <summary>
   ''' Append_Update False replaces the table contents; True keeps existing rows and, on indexed
   ''' tables, matches rows by primary key, where AppendOnly makes existing keys be skipped instead
   ''' of updated. Returns False when the file is missing, the table name normalizes to empty, table
   ''' creation fails or cancellation is requested. Throws FormatException when there is no header
   ''' and ApplicationException when a table column has no template column.
   ''' </summary>
   Public Overridable Async Function ImportTableAsync(TableName As String,
                                                        ImportFileName As String,
                                                        dtTemplate As DataTable,
                                                        Optional Append_Update As Boolean = False,
                                                        Optional AppendOnly As Boolean = False,
                                                        Optional prog As IProgress(Of clsProgress) = Nothing,
                                                        Optional ct As Threading.CancellationToken = Nothing) As Task(Of Boolean)
      Dim swTimer As New Stopwatch
      swTimer.Start()

      ' Start tick for the elapsed-time calculation at the end; a difference of 4500 ticks gives
      ' 4.5 seconds.
      Dim startTick As Integer = My.Computer.Clock.TickCount
      Dim errorMessage As String = ""

      'ensure that the import file has the correct schema
      CheckImportSchema(ImportFileName, dtTemplate, errorMessage)

      'ensure that the import file actually exists
      If Not My.Computer.FileSystem.FileExists(ImportFileName) Then Return False

      'if the import file is empty and the table already exists, then there is nothing to import
      Using SR As New StreamReader(ImportFileName, Encoding.UTF8)

         ' Only the first line is read, and only to tell a zero-line file (Nothing) apart from one
         ' that has content.
         Dim s As String = Await SR.ReadLineAsync
         ' An empty file with an existing table succeeds without touching the table; an empty file
         ' with no table falls through to the header check below.
         If s Is Nothing AndAlso Await TableExistsAsync(TableName) Then
            SR.Close()
            Return True
         End If
      End Using

      'Use CsvReader for line by line processing because it handles text qualifiers
      'Use StreamReader for tracking file progress
      Using TFS As New StreamReader(ImportFileName)
         ' Fields are split on tabs and trimmed, and CsvHelper handles quoted text qualifiers,
         ' which a plain split would not.
         Using CSV As CsvHelper.CsvReader = _
             New CsvHelper.CsvReader(TFS, _
                 New CsvConfiguration(System.Globalization.CultureInfo.InvariantCulture) With {.Delimiter = vbTab, _
                                                                                               .Comment = "#"c, _
                                                                                               .TrimOptions = TrimOptions.Trim})
            ' ReadAsync loads the first record and ReadHeader turns it into HeaderRecord, so the
            ' data loop below starts at the second line.
            Await CSV.ReadAsync()
            CSV.ReadHeader()
            If CSV.HeaderRecord Is Nothing OrElse CSV.HeaderRecord.Length = 0 Then Throw New FormatException($"{Path.GetFileName(ImportFileName)}: File is empty or has no header line")


            ' Total byte length of the file, used with filepos as the denominator of the progress
            ' fraction.
            Dim filesize As Long = TFS.BaseStream.Length

            CSV.ReadHeader()

            'Check file for invalid fields
            Dim fields As New List(Of String)
            ' Header names are upper-cased so that comparisons with "RECID", the upper-cased
            ' template names and the primary-key names match whatever case the file uses.
            fields.AddRange(CSV.HeaderRecord)
            For fld = 0 To fields.Count - 1
               fields(fld) = fields(fld).ToUpper
            Next fld


            'Track errors
            Dim ReturnErrors As Boolean = False

            'Open an errors file as a stream
            Dim strErrorFileName As String = System.IO.Path.Combine(clsProject.TempPathRoot, $"{TableName}_Errors.txt")
            ' The errors file lives in the project temp root and is named after the table; it is
            ' overwritten on every import, and its header mirrors the file columns between a
            ' line-number column and a message column.
            Using SW As New StreamWriter(strErrorFileName, False, Encoding.UTF8)

               'Write the column headers into the errors file, preserving the order
               SW.Write("Line Number" & vbTab)
               For Each strField As String In fields
                  SW.Write(strField & vbTab)
               Next strField
               SW.WriteLine("Error Message")

               TableName = SQLGetValidTableName(TableName)
               If TableName = "" Then Return False

               ' Without Append_Update the table is created if missing, otherwise all its rows are
               ' deleted; with Append_Update it is only created if missing, and existing rows
               ' stay.
               If Not Append_Update Then
                  'If table already exists then purge it
                  If Not TableExists(TableName) Then
                     If Not CreateTable(TableName, dtTemplate) Then
                        Return False
                     End If
                  Else

                     'Empty contents
                     If prog IsNot Nothing Then prog.Report(New clsProgress($"Clearing data from {TableName}..."))

                     Await ExecuteNonQueryAsync($"DELETE FROM {FullTableName(TableName)}")
                  End If
               Else
                  If Not TableExists(TableName) Then
                     If Not CreateTable(TableName, dtTemplate) Then Return False
                  End If

               End If

               ' Without an index the update/replace branch below is never taken, so even in
               ' Append_Update mode every row is inserted.
               Dim bIsIndexed As Boolean = IsTableIndexed(TableName)

               ' Starts at 1 for the header line, so the first data row becomes 2 and error lines
               ' carry the file line number (as long as each record occupies one line).
               Dim intRecordsImported As Integer = 1

               If prog IsNot Nothing Then prog.Report(New clsProgress($"Importing data into {TableName}..."))

               'get the list of the table's columns, excluding an auto-incremented record ID
               Dim lstTableColumns As List(Of String) = GetColumnList(TableName)
               ' An auto-increment RECID is left out of the column list so the insert never
               ' supplies it and the database generates it.
               If lstTableColumns.Contains("RECID") AndAlso dtTemplate.Columns("RECID").AutoIncrement Then
                  lstTableColumns.Remove("RECID")
               End If

               'when appending, continue numbering the record IDs after the highest existing one
               Dim intRecordIndex As Integer = 1
               If Append_Update AndAlso lstTableColumns.Contains("RECID") AndAlso Not dtTemplate.Columns("RecID").AutoIncrement Then
                  ' Appending with a non-generated RECID continues numbering after the highest
                  ' existing value; a maximum RecID of 41 starts this import at 42.
                  intRecordIndex = CInt(TestNull(Await ExecuteScalarAsync($"SELECT MAX(RecID) FROM {FullTableName(TableName)}"), 0) + 1)
               End If

               'get the original data table structure (bypasses metadata changes)
               Dim TemplateCols As New List(Of String)
               Dim dtRecIDs As New List(Of String)
               ' TemplateCols keeps template ordinal order, so TemplateCols.IndexOf returns the
               ' matching dtTemplate.Columns index; dtRecIDs gathers the upper-cased primary-key
               ' column names.
               For i As Integer = 0 To dtTemplate.Columns.Count - 1
                  Dim col As DataColumn = dtTemplate.Columns(i)
                  TemplateCols.Add(GetValidObjectName(col.ColumnName.ToUpper))
                  If IsPrimaryKey(dtTemplate, i) Then
                     dtRecIDs.Add(col.ColumnName.ToUpper)
                  End If
                  col = Nothing
               Next i


               For Each col As String In TemplateCols
                  If String.Equals(col, "Date_time", StringComparison.OrdinalIgnoreCase) Then
                     'track each column order index from imported table
                     Dim intColIndex As Integer = TemplateCols.IndexOf(col)
                  End If
               Next col

               'get the order of the columns in the template
               Dim intReslt(fields.Count - 1) As Integer
               Dim blnNullable(fields.Count - 1) As Boolean
               Dim blnPrimaryKey(fields.Count - 1) As Boolean  'check whether user has supplied a column for each primary key
               Dim ColTypes(fields.Count - 1) As Type

               ' For each file column this records its template index (-1 when the template lacks
               ' it) and, for matched columns only, nullability, key status and data type;
               ' unmatched columns keep False/Nothing.
               For f = 0 To intReslt.Length - 1
                  intReslt(f) = TemplateCols.IndexOf(GetValidObjectName(fields(f)))
                  If intReslt(f) <> -1 Then
                     blnNullable(f) = dtTemplate.Columns(intReslt(f)).AllowDBNull
                     blnPrimaryKey(f) = IsPrimaryKey(dtTemplate, intReslt(f))
                     ColTypes(f) = dtTemplate.Columns(intReslt(f)).DataType
                  End If
               Next f

               'get the name of the corresponding table column for each import column
               Dim intTableColumns(lstTableColumns.Count - 1) As Integer
               Dim blnHasDefault(lstTableColumns.Count - 1) As Boolean
               ' Every table column must exist in the template, because its DataColumn supplies
               ' the parameter type, size and default below.
               For f = 0 To intTableColumns.Length - 1
                  intTableColumns(f) = TemplateCols.IndexOf(GetValidObjectName(lstTableColumns(f)))
                  If intTableColumns(f) = -1 Then
                     Throw New System.ApplicationException($"An invalid field name ({lstTableColumns(f)}) was found in the import file ({TableName}); import operation was aborted.")
                  End If
               Next f

               'get the name of the corresponding imported column for each table column
               Dim intImportColumns(fields.Count - 1) As Integer
               ' Maps each file column to its position in lstTableColumns, which is also its
               ' parameter index in cmi and cmuPush. For table columns [SITE, DATE_TIME, RESULT]
               ' and header [RESULT, SITE, NOTE] the map is [2, 0, -1]. A RECID column in the file
               ' is always ignored.
               For f = 0 To intImportColumns.Length - 1
                  If fields(f) = "RECID" Then
                     intImportColumns(f) = -1
                  Else
                     intImportColumns(f) = lstTableColumns.IndexOf(GetValidObjectName(fields(f)))
                  End If
               Next f

               ' One connection and transaction serve every row, so rows are committed together
               ' unless an error or the Oracle batch size commits them earlier.
               Using cn As DbConnection = CreateConnection()

                  cn.Open()
                  Dim trans As DbTransaction = cn.BeginTransaction

                  ' cmi inserts a row, cmuPush overwrites a row selected by its key, and cmuPull
                  ' counts the rows that already have the key.
                  Dim cmi As DbCommand = cn.CreateCommand
                  Dim cmuPush As DbCommand = cn.CreateCommand
                  Dim cmuPull As DbCommand = cn.CreateCommand

                  'Build the insert and update commands, while creating the respective parameters
                  Dim sqlInsert As String = ""
                  For Each Column As String In lstTableColumns
                     sqlInsert &= IIf(sqlInsert = "", "", ",") & AddBrackets(Column)
                  Next Column
                  sqlInsert = $"INSERT INTO {FullTableName(TableName)} ({sqlInsert}) VALUES ("

                  Dim sqlUpdate As String = $"UPDATE {FullTableName(TableName)} SET "
                  Dim sqlWhere As String = $"SELECT COUNT(*) FROM {FullTableName(TableName)} "
                  Dim txtWhere As String = ""
                  Dim ParamsInsertWhere As New List(Of DbParameter)
                  Dim ParamsUpdateWhere As New List(Of DbParameter)

                  ' Parameters are added in lstTableColumns order, which keeps the indices from
                  ' intImportColumns valid for both cmi and cmuPush.
                  For j = 0 To lstTableColumns.Count - 1
                     Dim objCol As DataColumn = dtTemplate.Columns(intTableColumns(j))
                     Dim strParamName As String = ParameterName(objCol.ColumnName).ToUpper

                     cmi.Parameters.Add(Parameter(cmi, strParamName, objCol.DataType, objCol.MaxLength))
                     cmuPush.Parameters.Add(Parameter(cmuPush, strParamName, objCol.DataType, objCol.MaxLength))

                     sqlInsert &= IIf(j = 0, "", ", ") & strParamName

                     sqlUpdate &= IIf(j = 0, "", ", ") & objCol.ColumnName & "=" & strParamName

                     'Add to the WHERE clause of the update statement
                     If fields.Contains(lstTableColumns(j)) Then

                        ' Only primary-key columns that the file actually supplies form the WHERE
                        ' clause shared by the update and the count query; keys SITE and DATE_TIME
                        ' give " WHERE SITE = <param> AND DATE_TIME = <param>".
                        If dtRecIDs.Contains(lstTableColumns(j)) Then
                           txtWhere &= IIf(txtWhere = "", " WHERE ", " AND ") & objCol.ColumnName & " = " & strParamName

                           ParamsInsertWhere.Add(Parameter(cmuPush, strParamName & "_Key", objCol.DataType, objCol.MaxLength))


                           ParamsUpdateWhere.Add(Parameter(cmuPull, strParamName, objCol.DataType, objCol.MaxLength))
                        End If

                     End If

                     objCol = Nothing
                  Next j

                  'then add the WHERE clause parameters
                  For Each param As DbParameter In ParamsInsertWhere
                     cmuPush.Parameters.Add(param)
                  Next param
                  For Each param As DbParameter In ParamsUpdateWhere
                     cmuPull.Parameters.Add(param)
                  Next param

                  'Finish off syntax
                  sqlInsert &= ")"
                  sqlUpdate &= txtWhere
                  sqlWhere &= txtWhere

                  'Prepare the individual commands
                  With cmi
                     .Transaction = trans
                     .Connection = cn
                     .CommandText = sqlInsert
                     .Prepare()
                  End With

                  With cmuPush
                     .Transaction = trans
                     .Connection = cn
                     .CommandText = sqlUpdate
                     .Prepare()
                  End With

                  With cmuPull
                     .Transaction = trans
                     .Connection = cn
                     .CommandText = sqlWhere
                     .Prepare()
                  End With

                  'get the starting character of the line
                  Dim filepos As Long = TFS.BaseStream.Position

                  ' Each iteration handles one data record. The base stream position reflects how
                  ' far the StreamReader has buffered, so the progress it feeds is approximate.
                  Do While Await CSV.ReadAsync()
                     intRecordsImported += 1
                     filepos = TFS.BaseStream.Position

                     Dim intCounter As Integer = 0

                     ' Before the file values are applied, every insert parameter is reset from
                     ' the template. A non-generated RECID gets the running record index, and the
                     ' other columns get their template default or DBNull, so columns absent from
                     ' the file still receive a value. cmuPush mirrors each value.
                     For k As Integer = 0 To lstTableColumns.Count - 1
                        Dim col As DataColumn = dtTemplate.Columns(intTableColumns(k))

                        If col.ColumnName.ToUpper = "RECID" Then
                           If Not col.AutoIncrement Then cmi.Parameters(intCounter).Value = intRecordIndex
                        Else
                           cmi.Parameters(intCounter).Value = IIf(blnHasDefault(k), "", TestNull(col.DefaultValue, DBNull.Value))
                        End If

                        'set the field length
                        If col.MaxLength > 0 Then cmi.Parameters(intCounter).Size = col.MaxLength

                        cmuPush.Parameters(intCounter).Value = cmi.Parameters(intCounter).Value

                        'set the field length
                        If col.MaxLength > 0 Then cmuPush.Parameters(intCounter).Size = col.MaxLength

                        intCounter += 1
                        col = Nothing
                     Next k


                     Dim cmdCommitSQL As String
                     ' Cleared per row so that only a row that fails writes a line to the errors
                     ' file.
                     errorMessage = ""

                     Try
                        ' On PostgreSQL a failed statement aborts the whole transaction, so each
                        ' line runs under a savepoint that an error rolls back to.
                        If Me.DatabaseType = enumDBType.PostgreSQL Then DirectCast(trans, Npgsql.NpgsqlTransaction).Save("ImportLine")

                        ' Fields that cannot be read are skipped rather than stored as blanks, so
                        ' a short row yields a shorter list and only its leading fields are
                        ' processed.
                        Dim lstValues As New List(Of String)
                        For i = 0 To fields.Count - 1
                           Dim strValue As String = ""
                           If CSV.TryGetField(i, strValue) Then lstValues.Add(strValue)
                        Next

                        ParamsInsertWhere.Clear()
                        ParamsUpdateWhere.Clear()
                        'get the value for each key column of the template (required for update/replace and append_new operations)
                        Dim blnHasKey As Boolean = False
                        ' Only file columns that map to a table column are applied; the others are
                        ' read and discarded.
                        For j = 0 To lstValues.Count - 1
                           If intImportColumns(j) <> -1 Then
                              ' An empty value in a non-nullable column skips the rest of the row:
                              ' nothing is written, no error is logged, and the record index does
                              ' not advance, though the Finally block still runs.
                              If lstValues(j) = "" AndAlso Not blnNullable(j) Then Continue Do

                              ' AndAlso binds tighter than OrElse, so this reads (empty and not a
                              ' key) or "<NULL>". A blank nullable non-key value and "<null>" in
                              ' any case both become DBNull, while a blank key value goes on to
                              ' type conversion.
                              If lstValues(j) = "" AndAlso Not blnPrimaryKey(j) OrElse String.Equals(lstValues(j).ToUpper, "<NULL>", StringComparison.OrdinalIgnoreCase) Then
                                 cmi.Parameters(intImportColumns(j)).Value = DBNull.Value

                              'set the type-specific values
                              ElseIf ColTypes(j) Is GetType(DateTime) Then
                                 ' Dates are parsed in the invariant culture; text that cannot be
                                 ' parsed is stored as DBNull instead of failing the row.
                                 Dim newValue As DateTime = DateTime.MinValue
                                 If DateTime.TryParse(lstValues(j), CultureInfo.InvariantCulture, DateTimeStyles.None, newValue) Then
                                    cmi.Parameters(intImportColumns(j)).Value = newValue
                                 Else
                                    cmi.Parameters(intImportColumns(j)).Value = DBNull.Value
                                 End If

                              ElseIf ColTypes(j) Is GetType(Boolean) Then
                                 ' "T…"/"1" map to True and "F…"/"0" map to False; anything else,
                                 ' such as "yes", also becomes False.
                                 If lstValues(j).StartsWith("T", StringComparison.OrdinalIgnoreCase) _
                                       Or lstValues(j) = "1" Then
                                    lstValues(j) = "True"
                                 ElseIf lstValues(j).StartsWith("F", StringComparison.OrdinalIgnoreCase) _
                                       Or lstValues(j) = "0" Then
                                    lstValues(j) = "False"
                                 Else
                                    lstValues(j) = "False"
                                 End If
                                 cmi.Parameters(intImportColumns(j)).Value = TestNull(CType(lstValues(j), Boolean), DBNull.Value)

                              ElseIf ColTypes(j) Is GetType(Integer) Then
                                 ' These Parse calls throw on bad text, for example "abc" in an
                                 ' Integer column, which the general Catch below logs as a failed
                                 ' row.
                                 cmi.Parameters(intImportColumns(j)).Value = TestNull(Integer.Parse(lstValues(j), CultureInfo.InvariantCulture), DBNull.Value)
                              ElseIf ColTypes(j) Is GetType(Double) Then
                                 cmi.Parameters(intImportColumns(j)).Value = TestNull(Double.Parse(lstValues(j), CultureInfo.InvariantCulture), DBNull.Value)
                              ElseIf ColTypes(j) Is GetType(Single) Then
                                 cmi.Parameters(intImportColumns(j)).Value = TestNull(Single.Parse(lstValues(j), CultureInfo.InvariantCulture), DBNull.Value)
                              ElseIf ColTypes(j) Is GetType(String) Then
                                 ' Apostrophes become backticks, and the text is cut to the
                                 ' parameter Size that was set from the template MaxLength.
                                 lstValues(j) = lstValues(j).Replace("'", "`")
                                 cmi.Parameters(intImportColumns(j)).Value = TestNull(Left(lstValues(j), cmi.Parameters(intImportColumns(j)).Size), "")
                              ElseIf ColTypes(j) Is GetType(Byte()) Then
                                 ' Binary columns expect base64 text; invalid base64 throws and
                                 ' the row is logged as an error.
                                 cmi.Parameters(intImportColumns(j)).Value = TestNull(System.Convert.FromBase64CharArray(lstValues(j), 0, lstValues(j).Length), DBNull.Value)
                              Else
                                 cmi.Parameters(intImportColumns(j)).Value = TestNull(lstValues(j), DBNull.Value)
                              End If

                              ' The update command receives the same converted value, and key
                              ' values are collected for the existence check.
                              cmuPush.Parameters(intImportColumns(j)).Value = cmi.Parameters(intImportColumns(j)).Value
                              If blnPrimaryKey(j) Then
                                 ParamsInsertWhere.Add(cmuPush.Parameters(intImportColumns(j)))
                                 ParamsUpdateWhere.Add(cmuPush.Parameters(intImportColumns(j)))
                                 blnHasKey = True
                              End If
                           End If
                        Next j
                        ' The keys were gathered in file order, so they are re-sorted into cmuPush
                        ' parameter order to line up with cmuPull. A file listing DATE_TIME before
                        ' SITE, against table order SITE, DATE_TIME, puts SITE back at index 0.
                        ParamsUpdateWhere.Sort(Function(a, b) cmuPush.Parameters.IndexOf(a).CompareTo(cmuPush.Parameters.IndexOf(b)))

                        cmi.Prepare()


                        ' Matching by key happens only when appending, the table is indexed and
                        ' this row supplied at least one key value; otherwise the row is always
                        ' inserted.
                        If Append_Update AndAlso bIsIndexed AndAlso ParamsUpdateWhere.Count > 0 AndAlso blnHasKey Then
                           'If update, then set the where parameters

                           For i = 0 To ParamsUpdateWhere.Count - 1
                              ' Copied by position, which depends on the sort at 365 and on the
                              ' order in which the cmuPull parameters were added.
                              cmuPull.Parameters(i).Value = ParamsUpdateWhere(i).Value
                           Next i

                           'let's try an update/replace operation
                           Dim j As Object = Await cmuPull.ExecuteScalarAsync()

                           ' With AppendOnly a row is written only when the count query finds no
                           ' matching key; existing rows are left unchanged.
                           If AppendOnly Then

                              'don't replace the record if it already exists
                              If j = 0 Then

                                 'then insert the record
                                 Await cmi.ExecuteNonQueryAsync()

                              End If

                           Else

                              cmdCommitSQL = cmuPush.CommandText

                              'else replace the original record
                              If j = 0 Then
                                 ' A zero count inserts the row; otherwise cmuPush overwrites
                                 ' every row that matches the key with the file's values.
                                 Await cmi.ExecuteNonQueryAsync()
                              Else
                                 Await cmuPush.ExecuteNonQueryAsync()
                              End If

                              'Restore the original commit SQL
                              Try
                                 cmuPush.CommandText = cmdCommitSQL

                              Catch ex As Exception
                                 'do nothing - unnecessary for debugging
                              End Try

                           End If
                        Else
                           'If import, then execute the insert command object
                           Await cmi.ExecuteNonQueryAsync()
                        End If
                        ' Releasing the savepoint after a successful row keeps the per-line
                        ' savepoints from piling up within the transaction.
                        If Me.DatabaseType = enumDBType.PostgreSQL Then DirectCast(trans, Npgsql.NpgsqlTransaction).Release("ImportLine")

                        'if oracle, then commit every 5,000 records
                        If Me.DatabaseType = enumDBType.Oracle AndAlso intRecordsImported Mod 5000 = 0 Then
                           ' For Oracle the work is committed in batches by line counter (5000,
                           ' 10000, …), and the new transaction must be given to all three
                           ' commands before they run again.
                           trans.Commit()
                           trans = cn.BeginTransaction
                           cmi.Transaction = trans
                           cmuPush.Transaction = trans
                           cmuPull.Transaction = trans
                        End If

                     Catch ex As FileIO.MalformedLineException

                        LastException = ex
                        ReturnErrors = True
                        ' VB strings have no escape sequences, so "\t" and "\n" stay literal
                        ' two-character text here and are expanded when the message is written
                        ' through ToFmt.
                        errorMessage = $"{intRecordsImported}\t{CSV.GetRecord(Of String)}\t{ex.Message.Replace("\t", vbTab)}"
                     Catch ex As Exception
                        'record the error and continue on
                        LastException = ex
                        ReturnErrors = True
                        ' Any conversion or database error marks the run as having errors; the row
                        ' is logged with its line number and the loop continues with the next
                        ' record.
                        errorMessage = $"{intRecordsImported}\tUnexpected error\t{ex.Message.Replace("\t", vbTab)}"

                        ' After any row error the line's own statements are undone on PostgreSQL,
                        ' the rows so far are committed and a new transaction is given to all three
                        ' commands. A later rollback can therefore only undo rows after the last
                        ' error.
                        If Me.DatabaseType = enumDBType.PostgreSQL Then DirectCast(trans, Npgsql.NpgsqlTransaction).Rollback("ImportLine")
                        trans.Commit()
                        trans = cn.BeginTransaction
                        cmi.Transaction = trans
                        cmuPush.Transaction = trans
                        cmuPull.Transaction = trans

                        ' SQLite stops at the first failed row. The message is written here
                        ' because Exit Do leaves the loop before the shared write below.
                        If Me.dbType = enumDBType.SQLite Then
                           errorMessage &= "\n\nImport aborted because SQLite does not support transactions; please try again."
                           SW.WriteLine(errorMessage.ToFmt)
                           Exit Do
                        End If
                     Finally
                        'Update the progress bar every 100 records
                        If intRecordsImported Mod 100 = 0 AndAlso prog IsNot Nothing Then
                           ' Reports progress every 100 lines, using the byte position against the
                           ' file size for the fraction.
                           prog.Report(New clsProgress($"Importing line {intRecordsImported:N0} into {TableName}", filepos, filesize, True))
                        End If
                     End Try

                     'record the errors to the errors file
                     If errorMessage <> "" Then
                        ' Only rows that failed reach here with a message; successful rows leave
                        ' errorMessage empty.
                        Await SW.WriteLineAsync(errorMessage.ToFmt)
                     End If

                     'check the cancellation token's request status
                     If Not ct.IsCancellationRequested Then

                        'bypass the cancellation operation if the token has not requested it

                        'increment the line counter
                        intRecordIndex += 1
                     Else

                        'perform the cancellation of the import operation

                        'dispose of the data objects
                        TFS.Close()
                        ' On cancellation only the current transaction is rolled back; rows
                        ' already committed after an earlier error or an Oracle batch stay in the
                        ' table.
                        TFS.Dispose()
                        trans.Rollback()
                        trans.Dispose()

                        Return False

                     End If

                  Loop

                  ' The writer is closed so its buffer is flushed and the file is released before
                  ' it is opened or deleted.
                  SW.Close()

                  If ReturnErrors Then
                     ' With errors the log is passed to StartProcess to be opened; without errors
                     ' it is removed.
                     StartProcess(strErrorFileName, Nothing)
                  Else
                     DeleteFileIfExists(strErrorFileName)
                  End If

                  'commit the changes to the database
                  Try
                     ' If the final commit fails, the transaction is rolled back and the exception
                     ' propagates, so the caller receives no result.
                     trans.Commit()
                  Catch ex As Exception
                     trans.Rollback()
                     Throw
                  End Try
                  trans.Dispose()
                  trans = Nothing

                  TFS.Close()
                  TFS.Dispose()

                  cn.Close()

                  UpdateRecordTimeStamp(TableName, "")

                  If prog IsNot Nothing Then prog.Report(New clsProgress())

                  ' Elapsed seconds from the start tick, for example (12000 − 4000) / 1000 = 8.
                  Dim seconds As Double = (My.Computer.Clock.TickCount - startTick) / 1000

                  Return True
               End Using
            End Using
         End Using
      End Using
   End Function

End Class
