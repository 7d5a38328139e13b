' Reads column metadata and database names through ADO.NET connections made by CreateConnection.
' GetColumnsAsync fills the shared Schema_Columns table once, by a method chosen from dbType: the
' provider's Columns schema collection, a catalog query for SQL Server and Oracle, or
' GetColumnListAsync for PostgreSQL. Later calls on the same instance reuse that cache for every
' table. The cached rows are then filtered by table name and returned as a map from column name to
' width. GetDatabaseList opens its own connection and lists the provider's DATABASES schema
' collection.
Imports System.Data.Common

Partial Public MustInherit Class clsDB
    Implements IDisposable

    ''' <summary>
    ''' Returns upper-cased column names mapped to their text width for one table. TableName is
    ''' passed through RemoveBrackets before it is compared with the cached Table_Name values.
    ''' </summary>
    Public Overridable Async Function GetColumnsAsync(TableName As String) As Task(Of Dictionary(Of String, Integer))
        Try
            TableName = RemoveBrackets(TableName)
            If dbType = enumDBType.Text OrElse dbType = enumDBType.CSV OrElse dbType = enumDBType.DBase OrElse dbType = clsDB.enumDBType.ODBC Then
                ' The cache holds every table's columns, so only the first call on this instance
                ' runs the schema query.
                If Schema_Columns Is Nothing Then
                    Dim dbConn As DbConnection = CreateConnection()
                    Using dbConn
                        Await dbConn.OpenAsync()
                        Schema_Columns = dbConn.GetSchema("Columns")
                    End Using
                    ' Lets the Table_Name filter at the end match without regard to letter case.
                    Schema_Columns.CaseSensitive = False
                End If
            ElseIf dbType = enumDBType.SQL_Server Then
                If Schema_Columns Is Nothing Then
                    ' The cache is built with the same column names that the provider Columns
                    ' collection uses, so the shared filter and lookup at the end read it the same
                    ' way.
                    Schema_Columns = New DataTable

                    With Schema_Columns
                        .Columns.Add("Table_Name", GetType(String))
                        .Columns.Add("Column_Name", GetType(String))
                        .Columns.Add("Ordinal_Position", GetType(Integer))
                        .Columns.Add("Character_Maximum_Length", GetType(Integer))
                        .Columns.Add("Primary_Key", GetType(Boolean))
                    End With

                    ' Lists the columns of both tables and views. View columns never count as a
                    ' primary key, and rows whose type is sysname are dropped.
                    Dim strSQL As String = "SELECT * FROM
(
SELECT 
    t.name AS TableName,
    c.name AS ColumnName,
	c.column_id as Ordinal,
	c.max_length as ColLength,
    CASE 
        WHEN pk.column_id IS NOT NULL THEN 1 
        ELSE 0 
    END AS IsPrimaryKey,
	typ.name as TypName
FROM sys.tables t
INNER JOIN sys.columns c
    ON t.object_id = c.object_id
INNER JOIN SYS.TYPES   TYP ON c.system_type_id = TYP.system_type_id
LEFT JOIN (
    SELECT 
        ic.object_id,
        ic.column_id
    FROM sys.indexes i
    INNER JOIN sys.index_columns ic
        ON i.object_id = ic.object_id
        AND i.index_id = ic.index_id
    WHERE i.is_primary_key = 1
) pk
    ON c.object_id = pk.object_id
    AND c.column_id = pk.column_id
UNION

SELECT tab.name as TableName, col.name as ColumnName, col.column_id as Ordinal, col.max_length as Collength, 0 as IsPrimaryKkey, typ.name as TypName 
FROM SYS.COLUMNS COL 
INNER JOIN SYS.VIEWS  TAB On COL.object_id = TAB.object_id
INNER JOIN SYS.TYPES  TYP ON COL.system_type_id = TYP.system_type_id
) coltbl
WHERE typname<>'sysname'
ORDER BY 
    TableName,
    Ordinal"

                    Using dbConn As DbConnection = CreateConnection()
                        Await dbConn.OpenAsync
                        Using dbrdr As DbDataReader = Await ExecuteReaderAsync(strSQL, dbConn)
                            While Await dbrdr?.ReadAsync = True
                                ' Ordinal_Position becomes zero-based, so column_id 1 is stored as
                                ' 0. max_length is in bytes, so an nvarchar(50) column's 100 is
                                ' divided by 2 to give 50. A varchar(max) column reports -1, which
                                ' stays -1 after dividing by 1. The Double that / produces is
                                ' converted when it is stored in the Integer column.
                                Schema_Columns.Rows.Add(
                                    GetValidObjectName(dbrdr.GetString(0).ToUpper),
                                    GetValidObjectName(dbrdr.GetString(1).ToUpper),
                                    dbrdr.GetInt32(2) - 1,
                                    dbrdr.GetInt16(3) / IIf(dbrdr.GetString(5) = "nvarchar", 2, 1),
                                    dbrdr.GetInt32(4) <> 0)
                            End While
                        End Using
                    End Using
                End If
            ElseIf dbType = enumDBType.ODBC Then
                If Schema_Columns Is Nothing Then
                    Dim dbConn As DbConnection = CreateConnection()
                    Using dbConn
                        dbConn.Open()
                        Schema_Columns = dbConn.GetSchema("Columns")
                    End Using
                    ' Renames the ODBC width column so the lookup at the end finds it under the
                    ' common name.
                    If Schema_Columns.Columns.Contains("Column_Size") Then
                        Schema_Columns.Columns("Column_Size").ColumnName = "Character_Maximum_Length"
                    End If
                End If
            ElseIf dbType = enumDBType.PostgreSQL Then
                ' The cache is filled as the column lists fill it here, with the Primary_Key column
                ' that IsColumnPrimaryKey reads after this call.
                If Schema_Columns Is Nothing Then Await GetColumnListAsync(TableName)
            ElseIf dbType = enumDBType.Oracle Then
                If Schema_Columns Is Nothing Then
                    Schema_Columns = New DataTable

                    With Schema_Columns
                        .Columns.Add("Table_Name", GetType(String))
                        .Columns.Add("Column_Name", GetType(String))
                        .Columns.Add("Ordinal_Position", GetType(Integer))
                        .Columns.Add("Character_Maximum_Length", GetType(Integer))
                        .Columns.Add("Primary_Key", GetType(Boolean))
                    End With

                    Dim dbConn As DbConnection = CreateConnection()
                    Using dbConn
                        'Oracle is so messed up on schema we gotta do our own
                        Await dbConn.OpenAsync
                        ' Only columns owned by the upper-cased DatabaseName are read. Single
                        ' quotes in the name are doubled so it stays inside the literal, and a
                        ' null name becomes an empty owner.
                        Using dbrdr As DbDataReader = Await ExecuteReaderAsync($"SELECT 
    atc.table_name,
    atc.column_name,
    atc.column_id,
    atc.data_length,
    CASE
        WHEN acc.column_name IS NOT NULL THEN 'YES'
        ELSE 'NO'
    END AS is_primary_key
FROM
    all_tab_cols atc
LEFT JOIN
    all_constraints ac ON atc.owner = ac.owner
    AND atc.table_name = ac.table_name
    AND ac.constraint_type = 'P'
LEFT JOIN
    all_cons_columns acc ON ac.owner = acc.owner
    AND ac.constraint_name = acc.constraint_name
    AND atc.column_name = acc.column_name
WHERE
    atc.owner = UPPER('{If(DatabaseName, "").Replace("'", "''")}')
ORDER BY
    atc.table_name, atc.column_id", dbConn)

                            While Await dbrdr?.ReadAsync = True
                                ' data_length is halved, so a data_length of 40 is stored as 20.
                                ' The primary-key flag becomes a Boolean by comparing the CASE
                                ' result with YES.
                                Schema_Columns.Rows.Add(dbrdr("table_name"), dbrdr("column_name"), dbrdr("column_id"), dbrdr("data_length") / 2, dbrdr("is_primary_key") = "YES")
                            End While
                        End Using
                    End Using
                End If
            Else
                Dim dbConn As DbConnection = CreateConnection()
                Using dbConn
                    Await dbConn.OpenAsync
                    If Schema_Columns Is Nothing Then
                        ' The restriction array limits the Columns collection to the catalog named
                        ' in dbDatabaseName.
                        Schema_Columns = dbConn.GetSchema("Columns", {dbDatabaseName})
                    End If
                End Using
            End If
            Dim ColumnWidths As New Dictionary(Of String, Integer)
            For Each Row As DataRow In Schema_Columns.Select($"Table_Name='{TableName}'")
                ' Dictionary.Add throws if two rows give the same upper-cased column name. A column
                ' without a text width (a number or a date) gets -1, as a DataColumn's MaxLength.
                ColumnWidths.Add(Row("Column_Name").ToString.ToUpper, TestNull(Row("Character_Maximum_Length"), -1))
            Next
            Return ColumnWidths
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists database names from the provider's DATABASES schema collection. A provider without
    ''' that collection makes GetSchema throw, and nothing here catches the exception, so it reaches
    ''' the caller.
    ''' </summary>
    Public Overridable Async Function GetDatabaseList() As Task(Of List(Of String))
        Dim dbList As New List(Of String)
        Dim schemaTable As DataTable
        Using dbConn As DbConnection = CreateConnection()
            Await dbConn.OpenAsync
            schemaTable = dbConn.GetSchema("DATABASES")
            For Each schemaRow As DataRow In schemaTable.Rows
                dbList.Add(schemaRow("Database_Name").ToString)
            Next
            ' The schema table is disposed before the connection closes. Only the names already
            ' turned into strings with ToString are returned.
            schemaTable.Dispose()
        End Using
        Return dbList

    End Function
End Class
