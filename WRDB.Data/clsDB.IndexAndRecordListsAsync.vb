' Provides the async forms of the index-list, record-count, schema-table and distinct-value
' queries. GetIndexListAsync first gathers indexed columns from the cached IndexColumns schema
' collection. It then uses the Indexes collection only as a fallback when nothing was found. Both
' schema tables are kept in instance fields after their first load and reused by later calls,
' except that ODBC re-reads Indexes for each table. GetRecordCountAsync wraps a table name or
' SELECT statement in COUNT(*) and reports a timeout as -1 instead of throwing.
Imports System.Data.Common
Imports System.Threading

Partial Public MustInherit Class clsDB
    Implements IDisposable

    ''' <summary>
    ''' Returns upper-cased column names for TableName. The fallback pass can add at most one name,
    ''' and only when the IndexColumns pass found none.
    ''' </summary>
    Public Overridable Async Function GetIndexListAsync(ByVal TableName As String) As Task(Of List(Of String))
        Dim lstIndexes As New List(Of String)

        Select Case dbType
            Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.PostgreSQL, enumDBType.SQLite
                'Cross-provider method (uses the IndexColumns schema collection)
                'http://stackoverflow.com/questions/765867/list-all-index-on-ms-sql-server-tables

                If Schema_IndexColumns Is Nothing Then
                    ' This method only fills the cache when it is empty and never clears it, so
                    ' one load serves every table asked about later on this instance.
                    Using cmdConnection As DbConnection = CreateConnection()
                        cmdConnection.Open()
                        Schema_IndexColumns = cmdConnection.GetSchema("IndexColumns")
                    End Using
                End If

                'Populate objects list
                For Each datRow As DataRow In Schema_IndexColumns.Rows
                    Dim tbl_name As String = datRow("Table_Name")
                    Dim col_name As String = datRow("Column_Name")

                    ' Matching ignores case, so a TableName of "sites" matches a schema row for
                    ' "SITES".
                    If tbl_name.Equals(TableName, StringComparison.OrdinalIgnoreCase) Then
                        lstIndexes.Add(col_name.ToUpper)
                    End If
                Next
        End Select

        Using cmdConnection As DbConnection = CreateConnection()
            cmdConnection.Open()

            ' With a database name, that name is the first restriction. ODBC without one
            ' overwrites Schema_Indexes on every call with just this table's rows. Other providers
            ' load all indexes once.
            If dbDatabaseName <> "" Then
                Dim restrictions() As String = {dbDatabaseName}
                If Schema_Indexes Is Nothing Then Schema_Indexes = cmdConnection.GetSchema("Indexes", restrictions)
            Else
                If dbType = enumDBType.ODBC Then
                    ' ODBC gives the indexes of the one table named, so they are read for each table
                    Dim restrictions() As String = {Nothing, Nothing, TableName}
                    Schema_Indexes = cmdConnection.GetSchema("Indexes", restrictions)
                Else
                    If Schema_Indexes Is Nothing Then Schema_Indexes = cmdConnection.GetSchema("Indexes")
                End If
            End If

        End Using

        'Populate objects list
        For Each datRow As DataRow In Schema_Indexes.Rows
            Dim tbl_name As String = datRow("Table_Name")
            ' This placeholder is returned when the provider's Indexes collection has no
            ' Column_Name column or the value is null.
            Dim col_name As String = "PrimaryKey"

            If Schema_Indexes.Columns.Contains("Column_Name") Then
                If Not IsDBNull(datRow("Column_Name")) Then
                    col_name = datRow("Column_Name")
                End If
            End If

            ' The Count = 0 test makes this a fallback. If Indexes holds rows "ID" then "SITE" for
            ' the table and nothing came from IndexColumns, the result is {"ID"} only.
            If tbl_name.Equals(TableName, StringComparison.OrdinalIgnoreCase) AndAlso lstIndexes.Count = 0 Then
                lstIndexes.Add(col_name.ToUpper)
            End If
        Next

        Return lstIndexes
    End Function

    Public Overridable Async Function GetRecordCountAsync(ByVal TableName As String,
                              Optional ct As CancellationToken = Nothing) As Task(Of Integer)
        ' Uses the instance's CommandTimeout as the timeout.
        Return Await GetRecordCountAsync(TableName, CommandTimeout, ct)
    End Function

    Public Overridable Async Function GetRecordCountAsync(ByVal TableName As String,
                              ByVal TimeoutOverride As Integer,
                              Optional ct As CancellationToken = Nothing) As Task(Of Integer)
        Try
            Dim strCmd As String = ""
            ' Text containing "SELECT " is wrapped as a derived table. Otherwise the name is used
            ' as given, so "Results" becomes "Select COUNT(*) FROM Results Dta".
            If TableName.ToUpper.Contains("SELECT ") Then
                ' A query with ORDER BY is passed through SQLAddLimitOffset before it is wrapped.
                If TableName.ToUpper.Contains("ORDER BY") Then
                    strCmd = String.Format("Select COUNT(*) FROM ({0}) dta", SQLAddLimitOffset(TableName))
                Else
                    strCmd = String.Format("Select COUNT(*) FROM ({0}) dta", TableName)
                End If
            Else
                strCmd = String.Format("Select COUNT(*) FROM {0} Dta", TableName)
            End If

            Return Await ExecuteScalarAsync(strCmd, TimeoutOverride, ct)
        Catch ex As Exception
            ' A timeout yields -1 so callers can tell it from a real count. Any other error is
            ' rethrown with its original stack.
            If IsTimeoutException(ex) Then
                'It's probably a timeout
                Return -1
            Else
                Throw
            End If
        End Try
    End Function

    Public Async Function GetSchemaTableAsync(ByVal TableName As String, ByVal conn As DbConnection) As Task(Of DataTable)
        Dim strCmd As String = TableName
        ' A plain name becomes SELECT *. SchemaOnly returns column metadata without reading rows,
        ' and conn must already be open because the caller owns it.
        If Not TableName.ToUpper.Contains("SELECT ") Then strCmd = String.Format("SELECT * FROM {0}", TableName)

        Using cmd As DbCommand = CreateCommand(strCmd, conn)
            Using rdr As DbDataReader = Await cmd.ExecuteReaderAsync(CommandBehavior.SchemaOnly)
                Return rdr.GetSchemaTable()
            End Using
        End Using
    End Function

    Public Overridable Async Function GetRecordListAsync(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal WhereClause As String = "", Optional ByVal ct As CancellationToken = Nothing) As Task(Of List(Of String))
        Dim strCommand As String
        Dim lstValues As New List(Of String)

        Using cmdConnection As DbConnection = CreateConnection()
            Await cmdConnection.OpenAsync()

            ' WhereClause is inserted verbatim, so it must be empty or begin with WHERE.
            strCommand = String.Format("Select DISTINCT {0} FROM {1} Dta {2} ORDER BY {3}", ColumnName, FullTableName(TableName), WhereClause, ColumnName)
            ' For the VALIDATION table, ColumnName becomes the Field_Name filter value. Its quotes
            ' are doubled, so O'Neil is sent as 'O''Neil'.
            If TableName.ToUpper = "VALIDATION" Then
                If WhereClause <> "" Then
                    Throw New ArgumentException("The WHERE clause must be omitted.")
                End If
                strCommand = String.Format("Select DISTINCT Valid_Value FROM {0} Dta WHERE Field_Name = '{1}' ORDER BY Valid_Value", FullTableName(TableName), If(ColumnName, "").Replace("'", "''"))
            End If
            Using rdrValues As DbDataReader = Await ExecuteReaderAsync(strCommand, cmdConnection)
                ' Cancellation is checked only once, after the reader opens, and not during the
                ' read loop.
                ct.ThrowIfCancellationRequested()
                ' A Nothing reader returns an empty list.
                If rdrValues IsNot Nothing Then
                    Do While rdrValues.Read
                        'Add the value (but skip any nulls)
                        If Not rdrValues.IsDBNull(0) Then
                            ' Unlike GetRecordList, there is no 5000-item cap here.
                            lstValues.Add(rdrValues.GetValue(0).ToString)
                        End If
                    Loop
                End If
            End Using
        End Using


        Return lstValues
    End Function


End Class
