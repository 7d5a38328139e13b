Imports System.Data.Common
Imports System.Threading

Partial Public MustInherit Class clsDB
    Implements IDisposable

    ''' <summary>
    ''' Asynchronously adds a table to the specified DataSet using the provided connection and table name.
    ''' </summary>
    ''' <remarks>This method constructs a SELECT statement to retrieve all rows from the specified table and
    ''' asynchronously populates the given DataSet.</remarks>
    ''' <param name="conn">The database connection to use for retrieving data. This connection must be open and available for use.</param>
    ''' <param name="DataSet">The DataSet to which the table will be added. The table will be named according to the TableName parameter.</param>
    ''' <param name="TableName">The name of the table to be added to the DataSet. This name is used both in the SELECT statement and as the
    ''' table name within the DataSet.</param>
    ''' <returns></returns>
    Public Async Function AddTableAsync(conn As DbConnection, DataSet As DataSet, TableName As String) As Task(Of DbDataAdapter)
        ' The table name goes into the SQL text as given, without quoting.
        Return Await Me.AddTableAsync(conn, DataSet, TableName, $"Select * from {TableName}")
    End Function

    ''' <summary>
    ''' Adds a table to the specified DataSet by executing the given SQL string using the provided database
    ''' connection.
    ''' </summary>
    ''' <remarks>The method asynchronously adds a new table to the DataSet, ensuring that any existing table
    ''' with the same name is disposed and replaced. Ensure that the SQL query provided is valid and corresponds to
    ''' the intended data structure.</remarks>
    ''' <param name="conn">The database connection to use for executing the SQL query. This connection must be open and valid.</param>
    ''' <param name="ds">The DataSet to which the new table will be added. This parameter cannot be null.</param>
    ''' <param name="TableName">The name of the table to be added to the DataSet. This name will be used for the table in the DataSet.</param>
    ''' <param name="SqlString">The SQL query string used to populate the table. This string should be a valid SQL statement.</param>
    ''' <returns>A task representing the asynchronous operation. The task result contains the DbDataAdapter used to fill the
    ''' DataSet.</returns>
    Public Async Function AddTableAsync(conn As DbConnection, ds As DataSet, TableName As String, SqlString As String) As Task(Of DbDataAdapter)
        Dim dt As DataTable = New DataTable
        Dim da As DbDataAdapter = Await Me.CreateTableAdapterAsync(conn, dt, SqlString)
        ' When no adapter comes back, the DataSet is left untouched and any older table of that
        ' name stays in place.
        If da IsNot Nothing Then
            ' Does the DataSet already have the table in it?  Get rid of it and put their new table in the right order
            If ds.Tables.Contains(TableName) Then
                ' The old table is disposed before removal so the replacement does not sit beside
                ' a stale copy. The new table is added at the end of the collection, not at the
                ' old position.
                ds.Tables(TableName).Dispose()
                ds.Tables.Remove(TableName)
            End If
            ' The name is set only after any same-named table is removed. Otherwise adding it
            ' would clash with the existing name.
            dt.TableName = TableName
            ds.Tables.Add(dt)
        End If
        Return da
    End Function

    ''' <summary>
    ''' Asynchronously adds a table to the connection's primary DataSet object using the provided table name, and 
    ''' returns a fully filled and populated dataAdapter.  
    ''' </summary>
    ''' <remarks>The method asynchronously constructs and executes a SELECT statement based on the provided
    ''' table name. Ensure that the DataSet and connection are properly initialized before calling this method.</remarks>
    ''' <param name="DataSet">The DataSet to which the table will be added.</param>
    ''' <param name="TableName">The name of the table to be added. This name will be used in the SQL query and should correspond to an existing
    ''' table in the database.</param>
    ''' <returns></returns>
    Public Async Function AddTableAsync(DataSet As DataSet, TableName As String) As Task(Of DbDataAdapter)
        ' The table name goes into the SQL text as given, without quoting.
        Return Await Me.AddTableAsync(DataSet, TableName, $"Select * from {TableName}")
    End Function

    ''' <summary>
    ''' Asynchronously adds a new table to the specified DataSet using the provided SQL query string.
    ''' </summary>
    ''' <remarks>This method asynchronously creates a new <see
    ''' cref="DataTable"/> and populates it with data retrieved from the database using the specified SQL query. Any
    ''' existing table with the same name in the DataSet is disposed and replaced by the new table.</remarks>
    ''' <param name="ds">The DataSet to which the new table will be added. If null, a new DataSet will be created.</param>
    ''' <param name="TableName">The name of the table to be added to the DataSet. This name will be used to reference the table within the
    ''' DataSet.</param>
    ''' <param name="SqlString">The SQL query string used to retrieve data for the new table. This string must be a valid SQL statement.</param>
    ''' <returns>A task representing the asynchronous operation. The task result contains the DbDataAdapter used to fill the
    ''' DataSet.</returns>
    Public Async Function AddTableAsync(ds As DataSet, TableName As String, SqlString As String) As Task(Of DbDataAdapter)
        Dim dt As DataTable = New DataTable
        Dim da As DbDataAdapter = Await Me.CreateTableAdapterAsync(dt, SqlString)
        ' When no adapter comes back, the DataSet is left untouched and any older table of that
        ' name stays in place.
        If da IsNot Nothing Then
            ' You have a watch on DataSet == Nothing even though at the very least the type is DataSet. Hence....
            If ds Is Nothing Then ds = New DataSet
            ' Does the DataSet already have the table in it?  Get rid of it and put their new table in the right order
            If ds.Tables.Contains(TableName) Then
                ds.Tables(TableName).Dispose()
                ds.Tables.Remove(TableName)
            End If
            dt.TableName = TableName
            ds.Tables.Add(dt)
        End If
        Return da
    End Function


    ''' <summary>
    ''' Asynchronously appends all rows from the source table and inserts them into the destination table.
    ''' </summary>
    ''' <remarks>
    ''' The structures of the source and destination tables must be identical. 
    ''' If they are not, or if either table cannot be found, 
    ''' this method will throw an <see cref="DbSqlException"/>.  
    ''' </remarks>
    ''' <param name="DestTable">The name of the destination table.</param>
    ''' <param name="SourceTable">The name of the source table.</param>
    ''' <returns>True if no errors occur, otherwise False.  Check <see cref="LastException"/> for any pertinent error info.  
    ''' </returns>
    Public Async Function AppendTableAsync(DestTable As String, SourceTable As String, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)
        ' Check to see if we must specify the columns...
        Dim SpecifyCols As Boolean = True
        ' Need to grab column list and validate the columns.
        Dim srcCols As List(Of String) = Await GetColumnListAsync(SourceTable)
        Dim destCols As List(Of String) = Await GetColumnListAsync(DestTable)
        ' Secondly, do we need to add a WHERE clause to guard against primary key contraint exceptions?
        Dim ws As String = ""
        ' A separate connection is opened only to read the destination schema and is closed when
        ' the Using block ends.
        Using cn As DbConnection = Me.CreateConnection
            Await cn.OpenAsync
            Dim Sch As DataTable = Await Me.GetSchemaTableAsync(DestTable, cn)
            For Each r As DataRow In Sch.Rows
                If Not r.Item("AllowDBNull") Then
                    ' Each non-nullable destination column adds a filter. For columns A and B that
                    ' do not allow nulls, this gives "WHERE A IS NOT NULL AND B IS NOT NULL", so
                    ' source rows with nulls there are skipped rather than inserted.
                    ws &= IIf(ws = "", "WHERE ", " AND ") & r.Item("ColumnName") & " IS NOT NULL"
                End If
            Next
        End Using
        If srcCols.Count <> destCols.Count Then
            SpecifyCols = False
        Else
            ' Columns are compared by position, so the same names in a different order also fail.
            ' The INSERT below uses SELECT * without a column list and relies on that order.
            For i = 0 To srcCols.Count - 1
                If srcCols(i) <> destCols(i) Then
                    SpecifyCols = False
                    Exit For
                End If
            Next
        End If
        ' The source and desttables must have the same columns
        If Not SpecifyCols Then Throw New DbSqlException("Source and destination table structures are not identical.")
        ' Now we know the table structures are identical
        If Not (Await Me.TableExistsAsync(DestTable) And (Await Me.TableExistsAsync(SourceTable) Or Await Me.ViewExistsAsync(SourceTable))) Then Throw New DbSqlException("Source or destination table Not found.")
        ' Go ahead and error-check.  If the exception occurs, just leave because it already handled the exception and set the message object
        Return Not ((Await Me.ExecuteNonQueryAsync($"INSERT INTO {Me.FullTableName(DestTable)} SELECT * FROM {Me.FullTableName(SourceTable)} {ws}", ct)) = -2)
    End Function

    Public Async Function CreateDataTableAsync(dt As DataTable, ColumnNames As String(), ColumnTypes As enumColType(), SqlString As String, Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)
        For i As Integer = 0 To ColumnNames.Length - 1
            ' Choose is 1-based, hence the +1. Type 0 maps to String, 1 to Double, 2 to Integer, 3
            ' to Boolean and 4 to DateTime. ColumnTypes needs at least as many entries as
            ' ColumnNames.
            dt.Columns.Add(ColumnNames(i), Choose(ColumnTypes(i) + 1, GetType(String), GetType(Double), GetType(Integer), GetType(Boolean), GetType(DateTime)))
        Next

        ' The query is wrapped as a derived table with the alias dta, because many databases
        ' require an alias on a subquery in FROM.
        Dim CountString As String = $"SELECT COUNT(*) FROM ({Me.SQLAddLimitOffset(SqlString)}) dta"
        Dim nr As Object = Await Me.ExecuteScalarAsync(CountString)
        ' The synchronous fill runs on the thread pool so the caller is not blocked.
        Await Task.Run(Function() InternalCreateDataTable(dt, Me.SQLAddLimitOffset(SqlString)))
        ' Success is judged only by LastException, since the fill itself returns nothing here.
        Return LastException Is Nothing
    End Function

    ''' <summary>Adds the query's rows to dt (whose columns are already set, in the query's order); LastException is set on failure.</summary>
    Private Function InternalCreateDataTable(dt As DataTable, SqlString As String) As Boolean
        LastException = Nothing
        Try
            Using conn As DbConnection = CreateConnection()
                conn.Open()
                Using rdr = ExecuteReader(SqlString, conn)
                    While rdr IsNot Nothing AndAlso rdr.Read
                        Dim values(dt.Columns.Count - 1) As Object
                        rdr.GetValues(values)
                        dt.Rows.Add(values)
                    End While
                End Using
            End Using
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>Value text for an export line: line breaks and tabs become spaces, so each record stays on one line.</summary>
    Private Function FixColumnForExport(rd As DbDataReader, Value As String) As String
        Return Value.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")
    End Function

    ''' <summary>Date_Time and line number of the last record exported (ExportTableAsync).</summary>
    Private ls_date_time As String
    Private ls_line_nr As Long
End Class
