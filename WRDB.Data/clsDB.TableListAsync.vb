' Builds lists of table names from ADO.NET schema metadata and reads a view's SQL text from each
' provider's catalog. The first call to GetTableListAsync loads the "Tables" schema collection
' into Schema_Tables, and later calls reuse that cached DataTable. The rows are then filtered by
' provider-specific rules. GetTableViewListAsync appends GetViewListAsync's result to that table
' list, and GetViewDefinitionAsync queries a catalog only after ViewExistsAsync confirms the view.
Partial Public MustInherit Class clsDB
    Implements IDisposable

#Region "Async"

    ''' <summary>
    ''' Gets a list of tables available in the database
    ''' </summary>
    ''' <returns>List of table names as strings</returns>
    Public Overridable Async Function GetTableListAsync() As Task(Of List(Of String))
        Dim tmpList As New List(Of String)
        LastException = Nothing

        If dbType = enumDBType.SQL_Server _
            Then
            ' The collection is read only while Schema_Tables is Nothing, so schema changes made
            ' after the first call do not show up here. This branch opens the connection
            ' synchronously.
            If Schema_Tables Is Nothing Then
                Using cn As Common.DbConnection = CreateConnection()
                    cn.Open()
                    Schema_Tables = cn.GetSchema("Tables")
                End Using
            End If
        ElseIf Me.dbType = enumDBType.Oracle _
            Then
            If Schema_Tables Is Nothing Then
                Using cn As Common.DbConnection = CreateConnection()
                    Await cn.OpenAsync()
                    ' The restriction limits the returned rows to objects owned by the upper-cased
                    ' login name.
                    Dim restrictionValues() As String = {UserName.ToUpper}
                    Schema_Tables = cn.GetSchema("Tables", restrictionValues)
                End Using
            End If
        ElseIf dbDatabaseName = "" Or dbType = enumDBType.PostgreSQL _
            Then
            If Schema_Tables Is Nothing Then
                Using cn As Common.DbConnection = CreateConnection()
                    Await cn.OpenAsync()
                    Schema_Tables = cn.GetSchema("Tables")
                End Using
            End If
        Else
            If Schema_Tables Is Nothing Then
                Using cn As Common.DbConnection = CreateConnection()
                    Await cn.OpenAsync()
                    ' Restrictions are positional, so dbDatabaseName fills the first restriction
                    ' column and TempDBName fills the second.
                    Schema_Tables = cn.GetSchema("Tables", {dbDatabaseName, TempDBName})
                End Using
            End If
        End If

        For Each row As DataRow In Schema_Tables.Rows
            ' Names are upper-cased so the prefix checks below ignore case, and Proper recases
            ' them on output.
            Dim TableName As String = row("Table_Name").ToString.ToUpper
            Dim IsTable As Boolean = False
            Select Case Me.DatabaseType
                Case enumDBType.Oracle
                    ' Oracle rows have no type check: a row is kept only when its Owner equals
                    ' DatabaseName, ignoring case.
                    IsTable = Me.DatabaseName.Equals(row("Owner").ToString(), StringComparison.OrdinalIgnoreCase)
                Case Else
                    Dim TableType As String = row("Table_Type").ToString.ToUpper
                    ' Providers report plain tables as either "TABLE" or "BASE TABLE". Any other
                    ' type, such as "VIEW", is rejected.
                    IsTable = (TableType = "TABLE" Or TableType = "BASE TABLE")

                    Dim SchemaName = ""
                    ' When the collection has no Table_Schema column, SchemaName stays "". On SQL
                    ' Server that fails the DBO test, so every row is dropped.
                    If Schema_Tables.Columns.Contains("Table_Schema") Then
                        SchemaName = modCommon.TestNull(row("Table_Schema"), "").ToString.ToUpper
                    End If

                    Select Case Me.DatabaseType
                        Case enumDBType.SQL_Server
                            ' On SQL Server, "SYS_LOG" in dbo is excluded by its prefix, and
                            ' "ORDERS" in schema SALES is excluded by its schema.
                            If TableName.StartsWith("SYS_") Or SchemaName.ToUpper <> "DBO" Then
                                IsTable = False
                            End If
                        Case enumDBType.PostgreSQL
                            If TableName.StartsWith("PGA_") Then
                                IsTable = False
                            End If
                        Case enumDBType.ODBC
                            If TableName.StartsWith("~") Then
                                IsTable = False
                            End If
                    End Select
            End Select
            If IsTable Then
                tmpList.Add(Proper(TableName))
            End If
        Next row

        Return tmpList
    End Function
    ''' <summary>
    ''' Gets a list of tables and views available in the database
    ''' </summary>
    ''' <returns>List of table names as strings</returns>
    Public Async Function GetTableViewListAsync() As Task(Of List(Of String))
        Dim tmpList As List(Of String) = Await GetTableListAsync()
        If tmpList IsNot Nothing Then
            ' View names are added after the table names, with no sorting or duplicate removal.
            tmpList.AddRange(Await GetViewListAsync)
        End If
        Return tmpList
    End Function

    ''' <summary>
    ''' Get the a views definition from the database
    ''' </summary>
    ''' <param name="ViewName"></param>
    ''' <returns>The view's definition</returns>
    Public Async Function GetViewDefinitionAsync(ViewName As String) As Task(Of String)
        Dim tmpSQL As String = ""
        ' A missing view returns "" without any query. The unsupported-provider exception is
        ' thrown only when the view exists.
        If Await ViewExistsAsync(ViewName) Then
            Select Case dbType
                Case enumDBType.SQL_Server
                    ' Single quotes in the name are doubled so it can be embedded in the SQL
                    ' string literal.
                    tmpSQL = Await ExecuteScalarAsync($"SELECT definition FROM sys.sql_modules WHERE object_id LIKE object_id('{Replace(ViewName, "'", "''")}')")
                Case enumDBType.Oracle
                    ' Oracle catalog names are stored upper-case, so the name is upper-cased
                    ' before matching VIEW_NAME.
                    tmpSQL = Await ExecuteScalarAsync($"select TEXT_VC FROM ALL_VIEWS WHERE VIEW_NAME LIKE '{ViewName.ToUpper.Replace("'", "''")}'")
                Case enumDBType.PostgreSQL
                    tmpSQL = Await ExecuteScalarAsync($"select pg_get_viewdef('{Replace(ViewName, "'", "''")}', true)")
                Case enumDBType.SQLite
                    tmpSQL = Await ExecuteScalarAsync($"SELECT sql FROM sqlite_master WHERE type = 'view' AND name LIKE '{Replace(ViewName, "'", "''")}'")
                Case Else
                    Throw New PlatformNotSupportedException("Unable to obtain view definition from this type of data provider.")
            End Select
        End If
        Return tmpSQL
    End Function

#End Region

End Class
