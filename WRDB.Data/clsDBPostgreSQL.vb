' Implements the PostgreSQL back end of clsDB on top of Npgsql: factory overrides for commands,
' adapters, command builders, typed parameters and connections, plus database creation and a bulk
' import path. A plain (non append/update) import goes from ImportTableAsync to
' ImportTableCSVHugeAsync, which opens one connection, clears or creates the target table and
' reads a tab-delimited file into an all-String staging DataTable. Every 20,000 rows, and once
' more at the end, that staging table is passed with the same connection to ImportDataTableAsync.
' That method streams the rows with COPY ... FROM STDIN in text format and then clears the table
' so the reader can refill it.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Threading
Imports CsvReader
Imports Npgsql

''' <summary>
''' PostgreSQL flavour of clsDB; everything not overridden here, such as table existence checks and
''' query execution, comes from the base class.
''' </summary>
Public Class clsDBPostgreSQL
    Inherits WRDB.Data.clsDB

    Public Sub New()
        MyBase.New()
    End Sub

    Private Const ImportRoutine As enumImportRoutine = enumImportRoutine.CSVHuge
    Private ReadOnly sr As System.IO.StreamReader = Nothing


    Public Overrides Function Clone() As clsDB
        ' The new instance gets its connection settings from the base CloneSelf, so the copy
        ' targets the same server and database.
        Dim newDB As clsDB = New clsDBPostgreSQL
        Me.CloneSelf(newDB)
        Return newDB
    End Function
    Public Overrides Function CreateCommand(SqlString As String, Connection As System.Data.Common.DbConnection) As System.Data.Common.DbCommand
        Return New NpgsqlCommand(SqlString, Connection)
    End Function
    Public Overrides Function CreateCommandBuilder(da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        Return New NpgsqlCommandBuilder(da)
    End Function
    Public Overrides Function CreateDataAdapter(SqlString As String, Connection As System.Data.Common.DbConnection) As System.Data.Common.DbDataAdapter
        Return New NpgsqlDataAdapter(SqlString, Connection)
    End Function
    Public Overrides Function CreateDataAdapter(Command As System.Data.Common.DbCommand) As System.Data.Common.DbDataAdapter
        Return New NpgsqlDataAdapter(Command)
    End Function
    Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, ParameterName As String, DataType As System.Type, Optional Size As Integer = 0) As System.Data.Common.DbParameter
        ' Maps a .NET type to the Npgsql column type; Int16 is widened to a 4-byte integer, and
        ' any type not listed throws instead of guessing.
        Dim NpDt As NpgsqlTypes.NpgsqlDbType
        If DataType Is GetType(String) Then
            NpDt = NpgsqlTypes.NpgsqlDbType.Varchar
        ElseIf DataType Is GetType(Date) Then
            NpDt = NpgsqlTypes.NpgsqlDbType.Timestamp
        ElseIf DataType Is GetType(Double) Then
            NpDt = NpgsqlTypes.NpgsqlDbType.Double
        ElseIf DataType Is GetType(Integer) Then
            NpDt = NpgsqlTypes.NpgsqlDbType.Integer
        ElseIf DataType Is GetType(Boolean) Then
            NpDt = NpgsqlTypes.NpgsqlDbType.Boolean
        ElseIf DataType Is GetType(Int16) Then
            NpDt = NpgsqlTypes.NpgsqlDbType.Integer
        ElseIf DataType Is GetType(Byte()) Then
            NpDt = NpgsqlTypes.NpgsqlDbType.Bytea
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If

        ' The parameter is created by the command itself and starts as DBNull, so callers must
        ' assign .Value; Size is only applied when positive.
        Dim prm As NpgsqlParameter = DirectCast(Command.CreateParameter, NpgsqlParameter)
        With prm
            .ParameterName = ParameterName
            .NpgsqlDbType = NpDt
            If Size > 0 Then
                .Size = Size
            End If
            .Value = DBNull.Value
        End With
        Return prm

    End Function
    Public Overrides Function CreateConnection() As System.Data.Common.DbConnection
        ' Pooling is off, so closing or disposing a connection ends its server session instead of
        ' returning it to a pool.
        Dim csb As New NpgsqlConnectionStringBuilder
        With csb
            .Host = Me.DataSource
            .Database = Me.DatabaseName
            .Username = Me.UserName
            .Password = Me.Password
            .Pooling = False
        End With
        Return New NpgsqlConnection(csb.ConnectionString)
    End Function
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Dim csb As New NpgsqlConnectionStringBuilder
        With csb
            .Host = Me.DataSource
            ' Connects to the "postgres" maintenance database because the database being created
            ' does not exist yet.
            .Database = "postgres"
            .Username = Me.UserName
            .Password = Me.Password
        End With

        Dim conn As New NpgsqlConnection(csb.ConnectionString)
        ' The name is concatenated unquoted, so PostgreSQL folds it to lower case; the regex below
        ' limits it to a letter or underscore followed by letters, digits, underscores or dollar
        ' signs.
        Dim sql As String = "CREATE DATABASE " + DatabaseName
        Dim npcm As New NpgsqlCommand(sql, conn)
        ' The name check sits inside the Try, so an invalid name also reaches the caller wrapped
        ' in the ApplicationException. The function either returns True or throws, never returning
        ' False.
        Try
            If Not Regex.IsMatch(DatabaseName, "^[\p{L}_][\p{L}\p{N}_$]*$") Then
                Throw New ArgumentException("Invalid database name: " + DatabaseName)
            End If
            conn.Open()
            npcm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Throw New ApplicationException("Unable to create PostgreSQL database: " + DatabaseName, ex)
        Finally
            ' The command and connection are released whether creation succeeded or failed.
            npcm.Dispose()
            conn.Close()
            conn.Dispose()
        End Try
    End Function
    Public Enum enumImportRoutine
        Original
        CSVHuge
    End Enum

    Public Overrides Async Function ImportTableAsync(TableName As String, ImportFileName As String, dtTemplate As DataTable, Optional Append_Update As Boolean = False, Optional AppendOnly As Boolean = False, Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

        ' Append/update imports keep the base class routine; only full replacement imports use the
        ' COPY-based path below.
        If Append_Update Then
            Return Await MyBase.ImportTableAsync(TableName, ImportFileName, dtTemplate, Append_Update, AppendOnly, prog, ct)
        End If

        Return Await ImportTableCSVHugeAsync(TableName, ImportFileName, dtTemplate, Append_Update, AppendOnly, prog, ct)

    End Function

    Private Async Function ImportTableCSVHugeAsync(TableName As String, ImportFileName As String, dtTemplate As DataTable, Append_Update As Boolean, AppendOnly As Boolean, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)

        Dim lngImportStartTicks As Integer
        Dim lngElapsedMS As Integer

        'Single Using over entire routine to make sure we always close the opened connection.
        Using myConn As DbConnection = Me.CreateConnection

            Await myConn.OpenAsync()
            lngImportStartTicks = My.Computer.Clock.TickCount

            ' An empty result from SQLGetValidTableName means the name could not be used, and the
            ' import reports failure without touching the server.
            TableName = Me.SQLGetValidTableName(TableName)
            If TableName = "" Then Return False

            'Default value for the RecID column for app table: we MUST set the value of RecID for new records.
            Dim lngRecIDIncrement = 1
            ' Columns.Contains is case-insensitive, so "RECID" matches a "RecID" column. When
            ' appending to a table whose RecID is not auto-increment, numbering continues past the
            ' current maximum: MAX(RecID)=57 makes the first new row 58, and an empty table (NULL
            ' → 0) starts at 1.
            If Append_Update AndAlso dtTemplate.Columns.Contains("RECID") AndAlso Not dtTemplate.Columns("RecID").AutoIncrement Then
                lngRecIDIncrement = TestNull(Await ExecuteScalarAsync($"SELECT MAX(RecID) FROM {FullTableName(TableName)}", ct), 0) + 1
            End If

            If Not Append_Update Then
                'Create or replace the existing table
                If Await TableExistsAsync(TableName) Then
                    If prog IsNot Nothing Then prog.Report(New clsProgress($"Clearing data from {TableName}...", False))
                    'Quickest way is to truncate the existing table
                    Dim intRC As Integer = -1

                    ' TRUNCATE is tried first; if it throws, the exception is swallowed and intRC
                    ' stays -1, and a reported -1 has the same effect, so DELETE FROM is used
                    ' instead.
                    Try
                        intRC = Await ExecuteNonQueryAsync($"TRUNCATE TABLE {FullTableName(TableName)}", ct)
                    Catch ex As Exception
                    End Try
                    If intRC = -1 Then    'for some reason we can't truncate the table
                        'Fallback: delete all records
                        intRC = Await ExecuteNonQueryAsync($"DELETE FROM {FullTableName(TableName)}", ct)
                    End If
                Else
                    If Not Await CreateDataTableAsync(TableName, dtTemplate) Then Return False
                End If
            Else
                'create the table if it doesn't exist yet
                If Not Await TableExistsAsync(TableName) Then
                    If Not Await CreateDataTableAsync(TableName, dtTemplate) Then Return False
                End If
            End If

            'Import from tab text file
            If Not My.Computer.FileSystem.FileExists(ImportFileName) Then
                Return False
            End If

            'Create dtImportTable and copy the table's structure to it
            Using sr As New System.IO.StreamReader(ImportFileName, System.Text.Encoding.UTF8),
                  csv As New CsvReader.CsvReader(sr, True, vbTab, """"c, """"c, "#"c, ValueTrimmingOptions.All)

                ' Short lines yield null fields, which the row loop treats as blanks. Malformed
                ' quoting throws and is rewrapped by the Catch around the read loop.
                csv.MissingFieldAction = MissingFieldAction.ReplaceByNull
                csv.DefaultParseErrorAction = ParseErrorAction.ThrowException

                ' An input with no data returns success, leaving the table as it was cleared or
                ' created above.
                If csv.EndOfStream Then Return True

                Using dtBulkInsert As New DataTable(TableName)

                    ' Every staging column is String, so values reach COPY as the file's own text.
                    ' lstDataTypesDestinationTable records each file column's destination type, or
                    ' String when the template lacks it, and is consulted only to spot Boolean
                    ' columns.
                    Dim intFieldCount As Integer = csv.FieldCount
                    Dim strFieldNames() As String = csv.GetFieldHeaders()
                    Dim intRecIDFieldPosition As Integer = -1     'RecID field position in the import text file. -1 if not found
                    Dim intDateTimeFieldPosition As Integer = Array.IndexOf(strFieldNames, "Date_Time")

                    'get list of datatypes from the datatable
                    Dim lstDataTypesDestinationTable As New List(Of Type)
                    For i As Integer = 0 To intFieldCount - 1
                        dtBulkInsert.Columns.Add(strFieldNames(i), GetType(String))
                        If dtTemplate.Columns.Contains(strFieldNames(i)) Then
                            lstDataTypesDestinationTable.Add(dtTemplate.Columns(strFieldNames(i)).DataType)
                        Else
                            lstDataTypesDestinationTable.Add(GetType(String))
                        End If
                    Next

                    'add RecID column if it's missing from the text file and is not an autoincrement in the db table
                    If dtTemplate.Columns.Contains("RECID") AndAlso Not dtBulkInsert.Columns.Contains("RECID") AndAlso Not dtTemplate.Columns("RecID").AutoIncrement Then
                        dtBulkInsert.Columns.Add("RECID", GetType(Integer))
                        intRecIDFieldPosition = dtBulkInsert.Columns.IndexOf("RECID")
                    End If

                    Dim strColList As String = ""
                    For i As Integer = 0 To dtBulkInsert.Columns.Count - 1
                        If dtTemplate.Columns.Contains(dtBulkInsert.Columns(i).ColumnName) Then
                            strColList &= IIf(strColList = "", "", ",") & dtBulkInsert.Columns(i).ColumnName
                        End If
                    Next

                    Dim lngLineCount As Integer = 0

                    'Read line by line and insert the row in the datatable
                    Const lngBatchSize As Integer = 20000
                    Dim strQ As String = My.Application.Culture.Name
                    Dim str As String = $"COPY {TableName} ({strColList}) FROM STDIN WITH (FORMAT text, NULL '\N')"

                    Try
                        ' Each record becomes one staging row. Column order matches the file, with
                        ' the optional generated RECID last.
                        While (csv.ReadNextRecord())

                            'add new row from first line of text file
                            With dtBulkInsert
                                Dim NewRow As DataRow = .NewRow

                                For i As Integer = 0 To dtBulkInsert.Columns.Count - 1
                                    If i = intRecIDFieldPosition Then
                                        NewRow(i) = lngRecIDIncrement
                                        lngRecIDIncrement += 1
                                    ElseIf lstDataTypesDestinationTable(i) Is GetType(Boolean) Then
                                        'we try to import bit values as true/false but access can store -1, 0, 1
                                        Select Case If(csv(i), "").ToUpper
                                            Case "0", "F", "FALSE"
                                                NewRow(i) = "False"
                                            Case "1", "T", "TRUE"
                                                NewRow(i) = "True"
                                            Case Else
                                                NewRow(i) = DBNull.Value
                                        End Select
                                    ElseIf If(csv(i), "").Trim = "" Then
                                        'if trimmed blank string, use Null if the column allows it, or "" if not
                                        If dtBulkInsert.Columns(i).AllowDBNull Then
                                            NewRow(i) = DBNull.Value
                                        Else
                                            NewRow(i) = ""
                                        End If
                                    Else
                                        NewRow(i) = csv(i)
                                    End If
                                Next
                                .Rows.Add(NewRow)

                                'batchsize
                                If lngLineCount Mod lngBatchSize = 0 And lngLineCount <> 0 Then
                                    Await ImportDataTableAsync(myConn, dtBulkInsert, dtTemplate, prog, ct)
                                    ' Progress uses the underlying file stream position against
                                    ' its length. StreamReader buffering lets that position run
                                    ' somewhat ahead of the row just parsed.
                                    If prog IsNot Nothing Then prog.Report(New clsProgress($"Importing line {lngLineCount:N0} to {TableName} from {System.IO.Path.GetFileName(ImportFileName)}", sr.BaseStream.Position, sr.BaseStream.Length, True))

                                End If
                                ' Cancellation is checked once per row; returning exits all Using
                                ' blocks, which closes the file and the connection.
                                If ct.IsCancellationRequested Then Return False
                                lngLineCount += 1
                            End With

                        End While
                    Catch ex As Exception
                        Throw New IO.InvalidDataException($"An error occurred while importing data from {IO.Path.GetFileName(ImportFileName)}. The import operation has been terminated for this file.", ex)
                    End Try

                    ' Sends the rows left over since the last full batch; a False return, from
                    ' cancellation, fails the whole import.
                    If Not Await ImportDataTableAsync(myConn, dtBulkInsert, dtTemplate, prog, ct) Then Return False

                    sr.Close()
                    sr.Dispose()

                    'Set the timestamp if needed
                    Await UpdateRecordTimeStampAsync(TableName, "")

                    Dim lngNumRecsInFile As Integer = 0
                    lngNumRecsInFile = dtBulkInsert.Rows.Count
                    lngElapsedMS = (My.Computer.Clock.TickCount - lngImportStartTicks)
                    Dim sngElapsed As Single = (lngElapsedMS / 1000)

                End Using
            End Using

        End Using

        Return True
    End Function

    Private Async Function ImportDataTableAsync(conn As NpgsqlConnection, dtBulkInsert As DataTable, dtTemplate As DataTable, Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

        'Send the datatable to the server using "COPY table_name FROM STDIN" in tab separated text format
        Dim sTgtTableName As String = dtBulkInsert.TableName

        ' The column list is built from the same Contains test used when writing each row. This
        ' keeps the field count on every line equal to the COPY column list; changing one without
        ' the other misaligns the data.
        Dim strColList As String = ""
        For i As Integer = 0 To dtBulkInsert.Columns.Count - 1
            If dtTemplate.Columns.Contains(dtBulkInsert.Columns(i).ColumnName) Then
                strColList &= IIf(strColList = "", "", ",") & dtBulkInsert.Columns(i).ColumnName
            End If
        Next
        Dim str As String = $"COPY {sTgtTableName} ({strColList}) FROM STDIN WITH (FORMAT text, NULL '\N')"

        ' Culture is switched to invariant while rows are written, so any culture-dependent
        ' formatting of values uses invariant conventions such as '.' as the decimal separator.
        ' The Finally restores the saved culture even if the copy fails.
        Dim strQ As String = My.Application.Culture.Name
        My.Application.ChangeCulture(CultureInfo.InvariantCulture.Name)

        'Write the rows of data to the import stream.
        'If a field in the datatable matches a field in the destination table,
        'that field is written, otherwise it's skipped.
        Try
            ' BeginTextImport starts the COPY on the open connection; the writer's Using block
            ' ends it.
            Using importWriter As NpgsqlCopyTextWriter = conn.BeginTextImport(str)
                For i = 0 To dtBulkInsert.Rows.Count - 1
                    Dim blnFirstField As Boolean = True
                    For j = 0 To dtBulkInsert.Columns.Count - 1
                        'only the fields present in the destination table should be inserted
                        If Not dtTemplate.Columns.Contains(dtBulkInsert.Columns(j).ColumnName) Then
                            Continue For
                        End If
                        'Escape backslashes for the COPY text format
                        Dim value = dtBulkInsert.Rows(i).ItemArray(j)
                        If TypeOf value Is String Then
                            value = value.ToString.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
                        End If

                        ' \N matches the NULL '\N' option in the COPY statement. Columns that
                        ' disallow nulls get an empty string instead.
                        If IsDBNull(value) Then
                            If dtTemplate.Columns(dtBulkInsert.Columns(j).ColumnName).AllowDBNull Then
                                value = "\N"
                            Else
                                value = ""
                            End If
                        End If
                        ' A tab goes before every written field except the first, so skipped
                        ' template-less columns leave no empty slots.
                        If Not blnFirstField Then
                            importWriter.Write(vbTab)
                        End If
                        blnFirstField = False
                        Await importWriter.WriteAsync(value)
                    Next
                    ' The line terminator ends one COPY record per staging row.
                    importWriter.WriteLine()

                    If ct.IsCancellationRequested Then Return False
                Next

                importWriter.Flush()
            End Using
        Finally
            My.Application.ChangeCulture(strQ)
        End Try


        'clean up
        dtBulkInsert.Clear()
        dtBulkInsert.Dispose()

        'return
        Return True

    End Function


End Class
