' Builds provider-specific identifiers and moves data between the database, DataTables, DataSets
' and delimited text files. Reads go through CreateConnection plus either CreateDataAdapter or
' ExecuteReader, and adapters get CommandTimeout on their select command; several methods also
' leave their adapter in the shared db_da field. The create, index and drop routines clear the
' cached schema tables (ResetSchema or the Schema_Index fields) after changing structure, so later
' TableExists and column lookups read them again. CheckTableSchema and CheckImportSchema compare a
' live table or a tab-delimited file with a template DataTable. ExportTable writes a table or
' query back out as tab- or comma-delimited text.
Imports CsvHelper
Imports CsvHelper.Configuration
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading

Partial Public MustInherit Class clsDB
    Implements IDisposable

    ''' <summary>
    ''' Quotes each part of a comma list or dotted name for the current provider. Oracle parts are
    ''' upper-cased inside double quotes, PostgreSQL parts are only upper-cased, and all other
    ''' providers get square brackets. A string starting with "(" is a join expression and is
    ''' returned unchanged. On SQL Server, "dbo.Sites" becomes "[dbo].[Sites]". When a comma is
    ''' present the dots are not split, so "a.b,c" yields "[a.b],[c]".
    ''' </summary>
    Public Function AddBrackets(fieldlist As String) As String
        If fieldlist.StartsWith("(") Then Return fieldlist
        Dim sArr() As String
        If fieldlist.Contains(",") Then
            sArr = fieldlist.Split(",")
        Else
            sArr = fieldlist.Split(".")
        End If
        Dim s = ""
        For n = 0 To sArr.Length - 1
            ' The separator is chosen by the same comma test as the split, so the rebuilt string
            ' keeps the original delimiter.
            If n > 0 Then s &= IIf(fieldlist.Contains(","), ",", ".")
            ' Each part passes through RemoveBrackets before it is quoted again.
            sArr(n) = RemoveBrackets(sArr(n))
            Select Case DatabaseType
                Case enumDBType.Oracle
                    s &= """" & sArr(n).ToUpper & """"
                Case enumDBType.PostgreSQL
                    s &= sArr(n).ToUpper
                Case Else
                    s &= "[" & sArr(n) & "]"
            End Select
        Next
        Return s
    End Function

    Public Function AddTable(DataSet As DataSet, TableName As String) As DbDataAdapter
        ' Shortcut that selects every column of the table.
        Return AddTable(DataSet, TableName, $"Select * from {TableName}")
    End Function

    ''' <summary>
    ''' Fills a new DataTable on its own short-lived connection and stores it in DataSet under
    ''' TableName, disposing any table of that name first. DataSet is passed ByVal, so the caller
    ''' must pass an existing DataSet to receive the table; only the adapter is returned.
    ''' </summary>
    Public Function AddTable(DataSet As DataSet, TableName As String, SqlString As String) As DbDataAdapter
        Dim dt As New DataTable
        Dim conn = CreateConnection()
        conn.Open()
        Dim da = AddTableAdapter(conn, dt, SqlString)
        ' The connection is closed right after the fill. A DbDataAdapter opens a closed connection
        ' itself during a later Update.
        conn.Close()
        If da IsNot Nothing Then
            If DataSet Is Nothing Then DataSet = New DataSet
            If DataSet.Tables.Contains(TableName) Then
                DataSet.Tables(TableName).Dispose()
                DataSet.Tables.Remove(TableName)
            End If
            dt.TableName = TableName
            DataSet.Tables.Add(dt)
        End If
        Return da
    End Function

    ''' <summary>
    ''' Fills dt from SqlString on the caller's already open connection. The adapter is passed to
    ''' CreateCommandBuilder and then returned, so the caller can use it again later.
    ''' </summary>
    Public Function AddTableAdapter(conn As DbConnection, dt As DataTable, SqlString As String) As DbDataAdapter
        Select Case dbType
            Case enumDBType.SQLite
                ' For SQLite, join text with parentheses around the FROM clause is flattened. For
                ' example, "FROM ((A LEFT JOIN B ON x) LEFT JOIN C ON y) WHERE z" becomes "FROM A
                ' LEFT JOIN B ON x LEFT JOIN C ON y WHERE z". The JOIN test ignores case, but the
                ' replacements match only the exact upper-case keywords shown.
                If SqlString.ToUpper.Contains("JOIN") Then
                    ' When the statement ends with the parenthesis that closes a "FROM (" group,
                    ' the first opening parenthesis and the final character are both removed.
                    If SqlString.Contains("FROM (") And SqlString.EndsWith(")") Then
                        SqlString = SqlString.Replace("FROM (", "FROM ")
                        SqlString = SqlString.Substring(0, SqlString.Length - 1)
                    End If
                    SqlString = SqlString.Replace("FROM (((", "FROM ")
                    SqlString = SqlString.Replace("FROM ((", "FROM ")
                    SqlString = SqlString.Replace("FROM (", "FROM ")
                    SqlString = SqlString.Replace(") LEFT", " LEFT")
                    SqlString = SqlString.Replace(") GROUP", " GROUP")
                    SqlString = SqlString.Replace(") WHERE", " WHERE")
                    SqlString = SqlString.Replace(") ORDER", " ORDER")
                End If
        End Select
        Dim da = CreateDataAdapter(SqlString, conn)
        CreateCommandBuilder(da)
        ' Set to False so that filled columns use standard .NET types rather than
        ' provider-specific ones.
        da.ReturnProviderSpecificTypes = False
        da.SelectCommand.CommandTimeout = CommandTimeout
        da.Fill(dt)
        Return da
    End Function

    ''' <summary>
    ''' Reinterprets raw bytes as 4-byte Single values by block copy, so 8 bytes give 2 Singles.
    ''' </summary>
    Private Function BytesToSingles(b As Byte()) As Single()
        Dim bNew(b.Length / 4 - 1) As Single
        Buffer.BlockCopy(b, 0, bNew, 0, b.Length)
        Return bNew
    End Function

    ''' <summary>
    ''' Performs the same reinterpretation and joins the values with ";", for example "1.5;2". Each
    ''' number is formatted by StringBuilder.Append in the current culture.
    ''' </summary>
    Private Function BytesToString(b As Byte()) As String
        Dim bNew(b.Length / 4 - 1) As Single
        Buffer.BlockCopy(b, 0, bNew, 0, b.Length)
        Dim sb As New StringBuilder
        For n = 0 To bNew.Length - 1
            If n <> 0 Then sb.Append(";")
            sb.Append(bNew(n))
        Next
        Return sb.ToString
    End Function

    Public Sub Cancel()

    End Sub

    ''' <summary>
    ''' Any name containing ".dbo.", in any case, counts as alternate. CheckTableSchema skips all of
    ''' its checks for such names.
    ''' </summary>
    Public Function IsAlternateTable(_TableName As String) As Boolean
        Return _TableName.ToLower.Contains(".dbo.")
    End Function

    ''' <summary>
    ''' Stops at the first mismatch, sets ErrorMsg and returns False. The checks run in this order:
    ''' every database column must exist in the template, and its string length must equal the one
    ''' in Schema_Columns; RecID must be the primary key when the template has it; every template
    ''' column not starting with OBJECT must exist in the table.
    ''' </summary>
    Public Function CheckTableSchema(TableName As String, dtTemplate As DataTable, Optional ByRef ErrorMsg As String = "") As Boolean
        If IsAlternateTable(TableName) Then Return True
        Dim u = GetColumnList(TableName)
        Dim t As New List(Of String)
        For n = 0 To dtTemplate.Columns.Count - 1
            ' Template names are upper-cased and passed through GetValidObjectName. List.Contains
            ' is case-sensitive, so the names returned by GetColumnList must match this form
            ' exactly.
            t.Add(GetValidObjectName(dtTemplate.Columns(n).ColumnName.ToUpper))
        Next
        For Each s In u
            If Not t.Contains(s) Then
                ErrorMsg = String.Format("{0}: Unexpected field: {1}", TableName, s)
                Return False
            Else
                ' The filter accepts the column name as listed or with brackets removed. At least
                ' one schema row must match, or drSch(0) throws.
                Dim drSch = Schema_Columns.Select($"Table_Name='{RemoveBrackets(TableName)}' AND (Column_Name='{s}' OR Column_Name='{RemoveBrackets(s)}')")
                If dtTemplate.Columns(RemoveBrackets(s)).DataType Is GetType(String) Then
                    ' If the template MaxLength is 50 and the schema length is 40, ErrorMsg reads
                    ' "Invalid field length: NAME--40<>50".
                    If dtTemplate.Columns(RemoveBrackets(s)).MaxLength <> drSch(0)("Character_Maximum_Length") Then
                        ErrorMsg = String.Format("{0}: Invalid field length: {1}--{2}<>{3}", TableName, s, drSch(0)("Character_Maximum_Length"), dtTemplate.Columns(RemoveBrackets(s)).MaxLength)
                        Return False
                    End If
                End If
            End If
        Next
        If dtTemplate.Columns.Contains("RecID") Then
            If Not IsColumnPrimaryKey(TableName, "RecID") Then
                ErrorMsg = String.Format("{0}: RecID field was expected to be primary key", TableName)
                Return False
            End If
        End If
        For Each s In t
            ' Template columns whose names start with OBJECT may be absent from the table.
            If Not s.StartsWith("OBJECT") Then
                If Not u.Contains(s) Then
                    ErrorMsg = String.Format("{0}: Missing field: {1}", TableName, s)
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Reads the header and then data rows of a tab-delimited file, tracking the longest value in
    ''' each column. It then checks three things: each header exists in the template, string values
    ''' fit the template MaxLength, and every template column except RECID appears in the header.
    ''' </summary>
    Public Function CheckImportSchema(FileName As String, dtTemplate As DataTable, Optional ByRef ErrorMsg As String = "") As Boolean
        Using lrdr As New StreamReader(FileName)
            Dim config As New CsvConfiguration(CultureInfo.InvariantCulture) With {.Delimiter = ControlChars.Tab}
            Using csv As New CsvHelper.CsvReader(lrdr, config, False)
                Dim fldnum As Integer = 0
                Dim fields As New Dictionary(Of String, Integer)

                ' CsvHelper needs a Read before ReadHeader so the first record is available as the
                ' header.
                csv.Read()
                csv.ReadHeader()
                If csv.HeaderRecord Is Nothing OrElse csv.HeaderRecord.Length = 0 Then
                    ErrorMsg = $"{Path.GetFileName(FileName)}: File is empty or has no header line"
                    Return False
                End If
                Dim dic As Dictionary(Of String, Integer)
                For Each s In csv.HeaderRecord
                    ' Two header names that match after upper-casing make Add throw. The starting
                    ' value of -1 is replaced by the first row's length.
                    fields.Add(s.ToUpper, -1)
                Next
                While csv.Read
                    With fields 'hash field column maximums
                        For n = 0 To .Count - 1
                            ' GetField(n) reads by position, and key n comes from the same header
                            ' order. A new maximum replaces the old one only when this row's value
                            ' is longer.
                            fields(.Keys(n)) = Math.Max(.Item(.Keys(n)), csv.GetField(n).Length)
                        Next
                    End With
                    fldnum += 1
                    ' The counter rises after each row, so the scan stops after 1001 data rows;
                    ' longer values further down are not measured.
                    If fldnum > 1000 Then Exit While
                End While
                dic = New Dictionary(Of String, Integer)
                For n = 0 To dtTemplate.Columns.Count - 1 'Load template fields and maxlengths
                    With dtTemplate.Columns(n)
                        dic.Add(.ColumnName.ToUpper, .MaxLength)
                    End With
                Next
                For Each kv In fields 'make sure all fields and field lengths are present in template
                    If Not dic.ContainsKey(kv.Key) Then
                        ErrorMsg = $"{Path.GetFileName(FileName)}: Unexpected field: {kv.Key}"
                        Return False
                    Else
                        ' DataColumnCollection lookup ignores case, so the upper-cased key still
                        ' finds the template column.
                        With dtTemplate.Columns(kv.Key)
                            If .DataType Is GetType(String) Then
                                ' If the template MaxLength is 10 and the longest sampled value is
                                ' 12 characters, the file is rejected with "Invalid length".
                                If .MaxLength < fields(kv.Key) Then
                                    ErrorMsg = $"{Path.GetFileName(FileName)}: Invalid length: {kv.Key}"
                                    Return False
                                End If
                            End If
                        End With
                    End If
                Next
                For Each kv In dic 'make sure all template fields are present in field list
                    ' RECID is the only template column allowed to be missing from the file.
                    If kv.Key <> "RECID" Then
                        If Not fields.ContainsKey(kv.Key) Then
                            ErrorMsg = $"{Path.GetFileName(FileName)}: Missing field: {kv.Key}"
                            Return False
                        End If
                    End If
                Next
            End Using
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Copies connection settings onto an existing DB instance and then calls CreateConnection on
    ''' it.
    ''' </summary>
    Public Sub CloneSelf(ByRef DB As clsDB)
        With DB
            .CommandTimeout = CommandTimeout
            .DatabaseName = dbDatabaseName
            .DatabaseType = dbType
            .DataSource = DataSource
            .Password = Password
            .UserName = UserName
            .CommandTimeout = CommandTimeout
            .CreateConnection()
        End With
    End Sub

    ''' <summary>
    ''' Base version does nothing; derived providers can override it.
    ''' </summary>
    Public Overridable Sub CreateAllCommands(db_da As DbDataAdapter)

    End Sub

    ''' <summary>
    ''' The base class always throws; only a provider that overrides this can create databases.
    ''' </summary>
    Public Overridable Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Throw New NotImplementedException("This data provider does not include a means to perform database creation. This function is provided by the database administrator using separate tools.")
    End Function

    ''' <summary>
    ''' Adds columns to DT using Choose, which is 1-based, hence the +1. Enum value 0 maps to
    ''' String, 1 to Double, 2 to Integer, 3 to Boolean and 4 to Date. Rows are then streamed from a
    ''' reader into DT.
    ''' </summary>
    Public Function CreateDataTable(ByRef DT As DataTable, ColumnNames() As String, ColumnTypes() As enumColType, SqlString As String) As Boolean
        LastException = Nothing
        Try
            Dim dtT = DT
            For n = 0 To ColumnNames.Length - 1
                dtT.Columns.Add(ColumnNames(n), Choose(ColumnTypes(n) + 1, GetType(String), GetType(Double), GetType(Integer), GetType(Boolean), GetType(Date)))
            Next
            Using conn As DbConnection = CreateConnection()
                conn.Open()
                Using dbRead = ExecuteReader(SqlString, conn)
                    If DatabaseType = enumDBType.Oracle Then
                        ' Set for Oracle so that high-precision NUMBER values are returned rather
                        ' than raising InvalidCastException during GetValues.
                        DirectCast(dbRead, Oracle.ManagedDataAccess.Client.OracleDataReader).SuppressGetDecimalInvalidCastException = True
                    End If
                    While dbRead IsNot Nothing AndAlso dbRead.Read    'Fill the data table
                        ' GetValues copies as many fields as the array holds, so extra reader
                        ' columns are ignored and missing ones stay Nothing.
                        Dim obArr(ColumnNames.Length - 1) As Object
                        dbRead.GetValues(obArr)
                        dtT.Rows.Add(obArr)
                    End While
                End Using
            End Using
            dtT = Nothing
            Return True
        Catch ex As Exception
            ' The failure is recorded for callers who inspect LastException, and the exception is
            ' still rethrown.
            LastException = ex
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds dt's columns by filling it from the query SQLNullString returns, then clears it and
    ''' reads the real SqlString row by row. Values are copied by position, so the real query must
    ''' return columns in the same order. A failed first fill shows a warning and returns False with
    ''' dt empty. The adapter stays in db_da.
    ''' </summary>
    Public Function CreateDataTable(ByRef dt As DataTable, SqlString As String) As Boolean
        LastException = Nothing
        dt = New DataTable
        Using conn As DbConnection = CreateConnection()
            conn.Open()
            Dim sNullSql As String = SQLNullString(SqlString)
            db_da = CreateDataAdapter(sNullSql, conn)

            CreateCommandBuilder(db_da)
            db_da.ReturnProviderSpecificTypes = False
            db_da.SelectCommand.CommandTimeout = CommandTimeout
            Dim sw As Stopwatch
            Try
                db_da.Fill(dt)
            Catch ex As Exception
                WarningMsg($"Unable to successfully query the database: {sNullSql}", "", Nothing, False, "WRDB Warning")
                Return False
            End Try
            ' Removes any rows the first query returned and keeps the columns.
            dt.Clear()
            sw = New Stopwatch
            sw.Start()
            Using rdrExport = ExecuteReader(SqlString, conn)
                Dim fn As Long = 0
                While rdrExport.Read
                    Dim oNewRow As DataRow = dt.NewRow
                    For n = 0 To dt.Columns.Count - 1
                        oNewRow(n) = rdrExport.GetValue(n)
                    Next
                    dt.Rows.Add(oNewRow)
                    fn += 1
                    ' Time is checked after every row. With CommandTimeout 30, a read lasting past
                    ' 30 seconds throws, and dt keeps the rows loaded so far.
                    If sw.Elapsed.TotalSeconds > CommandTimeout Then
                        Throw New TimeoutException($"The command timeout setting ({CommandTimeout} sec) has been exceeded; either narrow your query or increase the setting.")
                    End If
                End While
            End Using
        End Using
        Return True
    End Function

    ''' <summary>
    ''' If the table exists, it is emptied with DELETE and its structure is kept without comparing
    ''' it to the template. Otherwise, a view of the same name is dropped, the schema cache is reset
    ''' and the CREATE statement runs. Only a CantCreateTable result raises DbSqlException.
    ''' </summary>
    Public Function CreateDataTable(TableName As String, dtTemplate As DataTable) As Boolean
        'create DataTable in database if necessary and applicable
        Dim ssql As String = SQLCreateTable(TableName, dtTemplate)
        If TableExists(FullTableName(TableName)) Then
            ExecuteNonQuery($"DELETE FROM {FullTableName(TableName)}")
            Return True
        Else
            DropView(FullTableName(TableName))
            ResetSchema()
            If ExecuteNonQuery(ssql) = enumExecuteErrors.CantCreateTable Then Throw New DbSqlException("An error occurred while trying to create the table.", ssql)
            Return True 'new table created
        End If
    End Function

    ''' <summary>
    ''' The index is named TableName_ColumnName, which is the same name DropIndex removes. For
    ''' example, "Sites" and "StationID" on SQL Server give "CREATE INDEX Sites_StationID ON
    ''' [Sites](StationID)". The call returns silently if the table is missing.
    ''' </summary>
    Public Sub CreateIndex(TableName As String, ColumnName As String, Optional dtWorkTemplate As DataTable = Nothing)
        If Not TableExists(TableName) Then Return
        ExecuteNonQuery($"CREATE INDEX {TableName}_{ColumnName} ON {FullTableName(TableName)}({ColumnName})")
        ' Clears the cached index tables so the new index is seen on the next lookup.
        Schema_IndexColumns = Nothing
        Schema_Indexes = Nothing
    End Sub

    ''' <summary>
    ''' Same column mapping and row streaming as the first CreateDataTable overload, but without the
    ''' LastException handling or the Oracle decimal setting.
    ''' </summary>
    Public Function CreateTable(dt As DataTable, ColumnNames() As String, ColumnTypes() As enumColType, SqlString As String) As Boolean
        Dim dtT = dt
        For n = 0 To ColumnNames.Length - 1
            dtT.Columns.Add(ColumnNames(n), Choose(ColumnTypes(n) + 1, GetType(String), GetType(Double), GetType(Integer), GetType(Boolean), GetType(Date)))
        Next
        Using conn As DbConnection = CreateConnection()
            conn.Open()
            Using dbRead = ExecuteReader(SqlString, conn)
                While dbRead IsNot Nothing AndAlso dbRead.Read    'Fill the data table
                    Dim obArr(ColumnNames.Length - 1) As Object
                    dbRead.GetValues(obArr)
                    dtT.Rows.Add(obArr)
                End While
            End Using
        End Using
        dtT = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Same flow as CreateDataTable(TableName, dtTemplate), except the thrown exception carries
    ''' LastException as its inner exception.
    ''' </summary>
    Public Function CreateTable(TableName As String, dtTemplate As DataTable) As Boolean
        'create DataTable in database if necessary and applicable
        Dim sSQL As String = SQLCreateTable(TableName, dtTemplate)
        If TableExists(FullTableName(TableName)) Then
            ExecuteNonQuery("DELETE FROM " & FullTableName(TableName))
            Return True
        Else
            DropView(FullTableName(TableName))
            ResetSchema()
            If ExecuteNonQuery(sSQL) = enumExecuteErrors.CantCreateTable Then Throw New DbSqlException("An error occurred while trying to create the table.", sSQL, LastException)
            Return True 'new table created
        End If
    End Function

    ''' <summary>
    ''' Works like AddTable, but runs on the caller's connection and takes Dataset ByRef, so a newly
    ''' created DataSet reaches the caller. It also sets UpdateCommand from a command builder.
    ''' </summary>
    Public Function CreateTableAdapter(conn As DbConnection, ByRef Dataset As DataSet, TableName As String, SqlString As String) As DbDataAdapter
        Dim dt As New DataTable
        Dim da = AddTableAdapter(conn, dt, SqlString)
        If da IsNot Nothing Then
            If Dataset Is Nothing Then Dataset = New DataSet
            If Dataset.Tables.Contains(TableName) Then
                Dataset.Tables(TableName).Dispose()
                Dataset.Tables.Remove(TableName)
            End If
            dt.TableName = TableName
            Dataset.Tables.Add(dt)
        End If
        da.UpdateCommand = CreateCommandBuilder(da).GetUpdateCommand
        Return da
    End Function

    ''' <summary>
    ''' Clears dt, refills it on a connection that is closed afterward, and leaves the adapter in
    ''' db_da.
    ''' </summary>
    Public Function CreateTableAdapter(dt As DataTable, SqlString As String) As DbDataAdapter
        dt.Clear()
        Using conn As DbConnection = CreateConnection()
            conn.Open()
            db_da = CreateDataAdapter(SqlString, conn)
            CreateCommandBuilder(db_da)
            db_da.ReturnProviderSpecificTypes = False
            db_da.SelectCommand.CommandTimeout = CommandTimeout
            db_da.Fill(dt)
        End Using
        Return db_da
    End Function

    Public Function DB_TableName(FullTableName As String) As String
        Return RemoveBrackets(FullTableName)
    End Function

    ''' <summary>
    ''' Only marks the instance as disposed; nothing is released here.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        disposedValue = True
    End Sub

    ''' <summary>
    ''' Returns False without doing anything if the table is missing or has no index. SQLite and
    ''' Oracle use a plain DROP INDEX; other providers add ON and the table. Any result other than
    ''' CantDropTable counts as success.
    ''' </summary>
    Public Function DropIndex(TableName As String, ColumnName As String, Optional dtTempTemplate As DataTable = Nothing) As Boolean
        If Not TableExists(TableName) OrElse Not IsTableIndexed(TableName) Then Return False
        Dim blnRet As Boolean = False
        Select Case DatabaseType
            Case enumDBType.SQLite, enumDBType.Oracle
                blnRet = ExecuteNonQuery($"DROP INDEX {TableName}_{ColumnName}") <> enumExecuteErrors.CantDropTable
            Case Else
                blnRet = ExecuteNonQuery($"DROP INDEX {TableName}_{ColumnName} ON {FullTableName(TableName)}") <> enumExecuteErrors.CantDropTable
        End Select
        Schema_Indexes = Nothing
        Schema_IndexColumns = Nothing
        Return blnRet
    End Function

    Public Sub DropTable(TableName As String)
        ' The view is dropped first, so a view of this name goes even when no table exists.
        DropView(TableName)
        If Not TableExists(TableName) Then Exit Sub
        ResetSchema()
        ExecuteNonQuery($"DROP TABLE {FullTableName(TableName)}")
    End Sub

    ''' <summary>
    ''' Any exception is discarded, so this can be called whether or not a view of that name exists.
    ''' </summary>
    Public Sub DropView(ViewName As String)
        Try
            ResetSchema()
            ExecuteNonQuery($"DROP VIEW {ViewName}")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The Static counter persists between events for this instance. It wraps from Integer.MaxValue
    ''' back to Integer.MinValue instead of overflowing.
    ''' </summary>
    Private Sub dt_RowChanged(sender As Object, e As DataRowChangeEventArgs) Handles dt.RowChanged
        Static RowChangeCount As Integer = Integer.MinValue
        If RowChangeCount = Integer.MaxValue Then RowChangeCount = Integer.MinValue
        RowChangeCount += 1
    End Sub

    ''' <summary>
    ''' Writes a table, view or query to a UTF-8 file. The delimiter is a comma for a .csv extension
    ''' and a tab otherwise. Both the header and the data skip the RecID column. The method returns
    ''' False if the table or view is missing, or on any exception including cancellation. Progress
    ''' is cleared in Finally by reporting Nothing.
    ''' </summary>
    Public Overridable Function ExportTable(TableName As String, ExportFileName As String, Optional SQLString As String = "", Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As CancellationToken = Nothing, Optional UseCurrentCulture As Boolean = False) As Boolean
        Try
            If String.IsNullOrEmpty(ExportFileName) Then Throw New ArgumentNullException("The ExportFileName argument must be provided to ExportTable.")
            If Not (TableExists(TableName) Or ViewExists(TableName)) Then Return False
            Dim sw As New Stopwatch
            sw.Start()
            If prog IsNot Nothing Then prog.Report(New clsProgress($"Exporting {Proper(TableName)}...", 0, True))
            Dim NumRecs As Integer = -1
            If SQLString = "" Then
                ' A count of -1 switches the progress messages to the form that shows no total.
                NumRecs = GetRecordCount(TableName, 5)
                SQLString = $"SELECT * FROM {FullTableName(TableName)}"
            Else
                NumRecs = GetRecordCount(SQLString, 5)
            End If
            Using conn As DbConnection = CreateConnection()
                conn.Open()
                ' The header and the RecID position come from the table's schema even when
                ' SQLString is supplied, so a custom query must return the table's columns in the
                ' same order.
                Using dtSchema As DataTable = GetSchemaTable(TableName, conn)
                    Using rdr As DbDataReader = ExecuteReader(SQLString, conn)
                        If rdr Is Nothing Then Return False
                        Dim Values(rdr.FieldCount - 1) As Object
                        Dim Delim As String = vbTab
                        If Path.GetExtension(ExportFileName).ToUpper = ".CSV" Then Delim = ","
                        Using wr As New StreamWriter(ExportFileName, False, Encoding.UTF8, 4096) With {.AutoFlush = False}
                            Dim RecNum As Long = 0
                            Dim NeedDelim As Boolean = False
                            Dim RecIDCol As Integer = -1
                            Dim DateCol As Integer = -1
                            For c = 0 To dtSchema.Rows.Count - 1
                                ' RecIDCol is a schema position and is later used to skip the
                                ' reader column at that same position.
                                Dim ColName As String = dtSchema.Rows(c)("ColumnName")
                                If ColName.ToUpper = "RECID" Then
                                    RecIDCol = c
                                Else
                                    If ColName.ToUpper = "DATE_TIME" Then DateCol = c
                                    wr.Write(IIf(NeedDelim, Delim, "") & ColName)
                                    NeedDelim = True
                                End If
                            Next
                            wr.WriteLine()
                            While rdr.Read
                                If NumRecs = -1 Then
                                    If IsTimeElapsed(500) AndAlso prog IsNot Nothing Then prog.Report(New clsProgress($"Extracting record {RecNum:N0} from {TableName}", True))
                                ElseIf IsTimeElapsed(500) AndAlso prog IsNot Nothing Then
                                    prog.Report(New clsProgress($"Extracting record {RecNum:N0} of {NumRecs:N0} from {TableName}", RecNum, NumRecs, True))
                                End If
                                ' Cancellation throws here, and the outer Catch turns it into a
                                ' False result.
                                ct.ThrowIfCancellationRequested()
                                RecNum += 1
                                If Values Is Nothing Then ReDim Values(rdr.FieldCount - 1)
                                ' If GetValues fails, each column is read separately and
                                ' unreadable values become DBNull, so only the bad fields are
                                ' blanked.
                                Try
                                    rdr.GetValues(Values)
                                Catch exRead As Exception
                                    For c = 0 To dtSchema.Rows.Count - 1
                                        Try
                                            Values(c) = rdr.GetValue(c)
                                        Catch exValue As Exception
                                            Values(c) = DBNull.Value
                                        End Try
                                    Next
                                End Try
                                NeedDelim = False
                                For c = 0 To Values.Length - 1
                                    If c <> RecIDCol Then
                                        If NeedDelim Then wr.Write(Delim)
                                        If TypeOf Values(c) Is Boolean Then
                                            ' Booleans are written as 1 or 0.
                                            wr.Write(IIf(CBool(Values(c)), 1, 0))
                                        ElseIf TypeOf Values(c) Is Date AndAlso CDate(Values(c)).Year > 1753 AndAlso CDate(Values(c)).Year < 9999 Then
                                            wr.Write($"{Values(c):yyyy-MM-dd HH:mm:ss}")
                                        ElseIf TypeOf Values(c) Is String Then
                                            ' CR and LF are removed so each record stays on one
                                            ' line. A value containing a quote, or a comma in CSV,
                                            ' is wrapped in quotes with inner quotes doubled, so
                                            ' ab"c becomes "ab""c".
                                            Dim s As String = DirectCast(TestNull(Values(c), ""), String).Replace(vbCr, "").Replace(vbLf, "")
                                            If s.Contains("""") OrElse (Delim = "," AndAlso s.Contains(",")) Then s = """" & s.Replace("""", """""") & """"
                                            wr.Write(s)
                                        ElseIf IsDBNull(Values(c)) Then
                                            wr.Write("")
                                        ElseIf UseCurrentCulture Then
                                            ' Other values go through Val and are rounded to 6
                                            ' decimals, so 3.14159265 is written as 3.141593.
                                            wr.Write(Math.Round(Val(Values(c)), 6).ToString(CultureInfo.CurrentCulture))
                                        Else
                                            wr.Write(Math.Round(Val(Values(c)), 6).ToString(CultureInfo.InvariantCulture))
                                        End If
                                        NeedDelim = True
                                    End If
                                Next
                                wr.WriteLine()
                            End While
                        End Using
                    End Using
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        Finally
            If prog IsNot Nothing Then prog.Report(Nothing)
        End Try
    End Function

    ''' <summary>
    ''' A parenthesized join passes through unchanged. Oracle names go through TableName and then
    ''' AddBrackets, PostgreSQL names are returned as given, and all other providers get brackets,
    ''' so "Sites" becomes "[Sites]".
    ''' </summary>
    Public Overridable Function FullTableName(TblName As String) As String
        If TblName.StartsWith("(") Then Return TblName 'JOIN tables are handled at the select command level only
        Select Case dbType
            Case enumDBType.Oracle
                Return AddBrackets(TableName(TblName))
            Case enumDBType.PostgreSQL
                Return TblName
            Case Else
                Return AddBrackets(TblName)
        End Select
    End Function
End Class
