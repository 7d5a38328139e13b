Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports BMD2Net
Imports CsvReader
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Content

Partial Public MustInherit Class clsDB
	Implements IDisposable

#Region "Create"

	''' <summary>
	''' Inserts data rows into a filled <see cref="DataTable"/> using a SQL query. Record enumeration defers to <see cref="GetRecordListAsync(String)"/>.
	''' Avoid working off the source inline enumerator to avoid conflicting/competing DataReaders (applicability mostly to SqlClient).
	''' </summary>
	''' <param name="dt">A DataTable that defines the schema.</param>
	''' <param name="SqlString">A source SQL string to provide records for insertion.</param>
	''' <param name="ct">Optional cancellation token.</param>
	''' <returns></returns>
	Public Async Function CreateDataTableAsync(dt As DataTable, SqlString As String, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

		' Allows a Datatable to be inserted with an SQL query
		LastException = Nothing

		Dim breturn As Boolean = False

		' Clear removes rows only. Existing columns stay, and the fill adds any column the query
		' returns that dt lacks.
		dt.Clear()

		Using conn = CreateConnection()
			Await conn.OpenAsync(ct)

			Dim SqlStringSafe As String = SQLNullString(SqlString)
			db_da = CreateDataAdapter(SqlStringSafe, conn)
			CreateCommandBuilder(db_da)
			' Standard .NET column types are used, so values from the record list can be assigned
			' directly.
			db_da.ReturnProviderSpecificTypes = False
			db_da.SelectCommand.CommandTimeout = CommandTimeout

			SyncLock New Object
				' This fill only supplies the columns. The rows are cleared next and reloaded from
				' a separate record list, so the query runs twice.
				db_da.Fill(dt)
			End SyncLock

			dt.Clear()
		End Using

		Dim cntr As Long = 0
		Dim sw As New Stopwatch
		sw.Start()

		' The token is not passed here, so cancellation is only seen between rows, after the whole
		' list is fetched.
		Dim records As List(Of Object()) = Await GetRecordListAsync(SqlString)

		For Each myRow In records
			' A cancelled run returns False but leaves the rows already added in dt.
			If ct.IsCancellationRequested Then Return False

			Dim workDr = dt.NewRow

			' Each record must hold at least as many values as dt has columns, or indexing throws.
			For Counter As Integer = 0 To dt.Columns.Count - 1
				workDr(Counter) = myRow(Counter)
			Next

			dt.Rows.Add(workDr)
			cntr += 1

			' The stopwatch started before the record fetch, so fetch time counts against
			' CommandTimeout too. An empty list never reaches this check.
			If sw.Elapsed.TotalSeconds > CommandTimeout Then
				Throw New TimeoutException($"The command timeout setting ({CommandTimeout} sec) has been exceeded; either narrow your query or increase the setting.")
			End If

			If ct.IsCancellationRequested Then Return False
		Next

		sw.Stop()

		breturn = True

		Return breturn

	End Function

	''' <summary>
	''' Returns a filled <see cref="DataTable"/> from a source SQL string. Record enumeration is deferred to <see cref="GetRecordListAsync(String)"/>.
	''' Avoid working off the source inline enumerator to avoid conflicting/competing DataReaders (applicability mostly to SqlClient).
	''' </summary>
	''' <param name="SqlString">SQL source for query results to include.</param>
	''' <param name="ct">Optional cancellation token.</param>
	''' <returns></returns>
	Public Async Function CreateDataTableAsync(SqlString As String, Optional ct As CancellationToken = Nothing) As Task(Of DataTable)

		LastException = Nothing

		' dt is shared instance state, so a copy is returned, which later calls cannot alter.
		dt = New DataTable
		dt.Clear()
		Using conn = CreateConnection()
			conn.Open()
			Dim SqlStringSafe As String = SQLNullString(SqlString)
			db_da = CreateDataAdapter(SqlStringSafe, conn)
			CreateCommandBuilder(db_da)
			db_da.ReturnProviderSpecificTypes = False
			db_da.SelectCommand.CommandTimeout = CommandTimeout
			db_da.Fill(dt)
			dt.Clear()
		End Using

		Dim cntr As Long = 0
		Dim sw As New Stopwatch
		sw.Start()

		Dim records As List(Of Object()) = Await GetRecordListAsync(SqlString)

		For Each myRow In records
			Dim workDr = dt.NewRow
			' Extra record values are ignored, and columns beyond a short record stay unset.
			For Counter As Integer = 0 To Math.Min(myRow.Length - 1, dt.Columns.Count - 1)
				workDr(Counter) = myRow(Counter)
			Next
			dt.Rows.Add(workDr)
			cntr += 1
			If sw.Elapsed.TotalSeconds > CommandTimeout Then
				Throw New TimeoutException($"The command timeout setting ({CommandTimeout} sec) has been exceeded; either narrow your query or increase the setting.")
			End If
		Next

		Return dt.Copy

	End Function

	''' <summary>
	''' Drops and recreates a new empty table using a source datatable's (<paramref name="dtTemplate"/>) schema.
	''' </summary>
	''' <param name="TableName">Unqualified table name.</param>
	''' <param name="dtTemplate">A DataTable that provides the schema.</param>
	''' <returns></returns>
	Public Async Function CreateDataTableAsync(TableName As String, dtTemplate As DataTable) As Task(Of Boolean)

		'Extracts a table schema from source and creates a new empty datatable based on the source's schema
		Dim SqlString As String = SQLCreateTable(TableName, dtTemplate)

		' Only delete contents if the table exists
		If Await TableExistsAsync(FullTableName(TableName)) Then
			' An existing table is only emptied and keeps its own columns. The template schema is
			' not applied.
			Await ExecuteNonQueryAsync(String.Format("DELETE FROM {0}", FullTableName(TableName)))
			Return True
		Else
			' A view with the same name would block the create, and ResetSchema discards cached
			' schema after the drop.
			DropView(FullTableName(TableName))
			ResetSchema()
		End If

		' Now create the table

		If Await ExecuteNonQueryAsync(SqlString) = enumExecuteErrors.CantCreateTable Then Throw New DbSqlException("An error occurred while trying to create the table.", SqlString)

		Return True
	End Function

	''' <summary>
	''' Returns a cursor-safe datatable that's populated by Top <paramref name="MaxRecords"/> rows sorted by the Where clause.
	''' </summary>
	''' <param name="SQLString">An SQL Select string that defines the records of interest to return. Specifying a Select Top clause is optional and only the WHERE clause within is considered in the SQL result.</param>
	''' <param name="MaxRecords">The maximum number of records to return.</param>
	''' <returns></returns>
	Public Async Function CreateDataTableTopAsync(SQLString As String, MaxRecords As Integer) As Task(Of DataTable)

		Return Await CreateDataTableAsync(SQLSelectTop(SQLString, MaxRecords))

	End Function

	''' <summary>
	''' Creates an index on a table, using the column name that should be indexed. Two optional parameters may be passed:
	''' a working template via <paramref name="dtWorkTemplate"/> and a custom <paramref name="ct">cancellation token</paramref>.
	''' </summary>
	''' <param name="TableName">Unqualified table name.</param>
	''' <param name="ColumnName">Column to index.</param>
	''' <param name="dtWorkTemplate">Optional working template.</param>
	''' <param name="ct">Optional cancellation token.</param>
	''' <returns></returns>
	Public Async Function CreateIndexAsync(TableName As String, ColumnName As String, Optional dtWorkTemplate As DataTable = Nothing, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

		' If the table is missing, nothing is created but True is still returned.
		If TableExists(TableName) Then
			' The index is named TableName_ColumnName, so repeating a pair reuses the same name.
			Dim retint As Integer = Await ExecuteNonQueryAsync($"CREATE INDEX {TableName}_{ColumnName} ON {FullTableName(TableName)}({ColumnName})", ct)
			' Cached index schema is cleared so the next read reloads it.
			Schema_IndexColumns = Nothing
			Schema_Indexes = Nothing
			If retint = -2 Then Return False
		End If

		Return True

	End Function

	''' <summary>
	''' Creates a data adapter for the SQL string on the given connection and fills the DataTable with it.
	''' </summary>
	''' <param name="conn">The <see cref="DbConnection"/> object to use.</param>
	''' <param name="dt">Optional <see cref="DataTable"/> object to use that contains a pre-filled table with columns set for TableColumn fills.</param>
	''' <returns></returns>
	Public Async Function CreateTableAdapterAsync(conn As DbConnection, dt As DataTable, SqlString As String) As Task(Of DbDataAdapter)
		' Creates and returns a new DBDataAdapter object

		dt.Clear()

		' db_da is shared, so the returned adapter is replaced by the next call.
		db_da = CreateDataAdapter(SqlString, conn)

		CreateCommandBuilder(db_da)

		db_da.ReturnProviderSpecificTypes = False
		db_da.SelectCommand.CommandTimeout = CommandTimeout

		' dt must not be touched until this fill completes on the thread pool.
		Await Task.Run(Function()
						   Return db_da.Fill(dt)
					   End Function)

		Return db_da

	End Function

	''' <summary>
	''' Test filling a table adapter and close the connection before returning it. Note that table adapters are not standalone and cannot be used independently from the connection in which they were created.
	''' </summary>
	''' <param name="dt">A DataTable with the adapter's schema.</param>
	''' <param name="SqlString">A source SQL string.</param>
	''' <returns></returns>
	Public Async Function CreateTableAdapterAsync(dt As DataTable, SqlString As String) As Task(Of DbDataAdapter)
		Dim myReturn As DbDataAdapter

		' The connection is disposed on return, while the returned adapter's commands still
		' reference it.
		Using conn = CreateConnection()
			Await conn.OpenAsync
			myReturn = Await CreateTableAdapterAsync(conn, dt, SqlString)
		End Using

		Return myReturn
	End Function
#End Region

End Class
