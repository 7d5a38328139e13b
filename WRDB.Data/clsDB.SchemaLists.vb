' Builds the lists of function templates, tables, columns, indexes and reserved words for the
' current database type. The function lists are fixed strings per type that use placeholders such
' as "fld". The schema lists read provider metadata once into instance fields (Schema_Columns,
' Schema_Tables, Schema_IndexColumns, Schema_Indexes, Schema_ReservedWords). Each call then
' filters those fields by table, so later calls reuse the first load. For SQL Server, Oracle and
' PostgreSQL, column metadata is rebuilt into a common layout of Table_Name, Column_Name,
' Ordinal_Position, Character_Maximum_Length and Primary_Key. IsColumnPrimaryKey relies on
' GetColumnList having filled Schema_Columns.
Imports System.Data.Common
Imports System.IO

Partial Public MustInherit Class clsDB
    Implements IDisposable

    ''' <summary>
    ''' Every type gets the five common aggregates. Access and SQL Server add STDEV and VAR, and
    ''' Oracle adds five more.
    ''' </summary>
    Public Overridable Function GetAggregateFunctions() As List(Of String)
        Dim lstAggregates As New List(Of String)
        lstAggregates.AddRange(New String() {"COUNT(fld)", "SUM(fld)", "AVG(fld)", "MIN(fld)", "MAX(fld)"})

        Select Case dbType
            Case enumDBType.Access
                lstAggregates.AddRange(New String() {"STDEV(fld)", "VAR(fld)"})
            Case enumDBType.Oracle
                lstAggregates.AddRange(New String() {"MEDIAN(fld)", "STDDEV(fld)", "VARIANCE(fld)", "FIRST(fld)", "LAST(fld)"})
            Case enumDBType.SQL_Server
                lstAggregates.AddRange(New String() {"STDEV(fld)", "VAR(fld)"})
            ' PostgreSQL, ODBC, SQLite and any type not listed return only the five common
            ' aggregates.
            Case enumDBType.PostgreSQL
            Case enumDBType.ODBC
            Case enumDBType.SQLite
        End Select
        Return lstAggregates
    End Function

    Public Overridable Function IsColumnPrimaryKey(TableName As String, ColumnName As String) As Boolean
        ' The GetColumnList call also fills Schema_Columns before Select reads it. A column not in
        ' the list returns False without querying the table.
        If GetColumnList(TableName).Contains(ColumnName.ToUpper) Then
            ' The filter uses the unbracketed table name and ColumnName as given. First throws if
            ' no row matches the filter.
            Return CBool(Schema_Columns.Select(String.Format("Table_Name='{0}' AND Column_Name='{1}'", RemoveBrackets(TableName), ColumnName)).First()("Primary_Key"))
        End If

        Return False
    End Function

    Public Overridable Function GetColumnList(TableName As String) As List(Of String)
        Try
            ' Brackets are stripped so "[Sites]" compares equal to a stored "Sites".
            TableName = RemoveBrackets(TableName)

            ' Text, CSV, DBase and ODBC take the provider's own Columns collection, and lookups on
            ' it are made case-insensitive.
            If dbType = enumDBType.Text OrElse dbType = enumDBType.CSV OrElse dbType = enumDBType.DBase OrElse dbType = enumDBType.ODBC Then
                If Me.Schema_Columns Is Nothing Then
                    Using conn As DbConnection = CreateConnection()
                        conn.Open()
                        Me.Schema_Columns = conn.GetSchema("Columns")
                        Me.Schema_Columns.CaseSensitive = False
                    End Using
                End If
            ElseIf dbType = enumDBType.SQL_Server Then
                If Schema_Columns Is Nothing Then

                    ' SQL Server gets its own table in the common five-column layout, filled from
                    ' the catalog query below.
                    Schema_Columns = New DataTable()

                    With Schema_Columns
                        .Columns.Add("Table_Name", GetType(String))
                        .Columns.Add("Column_Name", GetType(String))
                        .Columns.Add("Ordinal_Position", GetType(Integer))
                        .Columns.Add("Character_Maximum_Length", GetType(Integer))
                        .Columns.Add("Primary_Key", GetType(Boolean))
                    End With


                    ' User tables get a primary-key flag from indexes with is_primary_key set.
                    ' Views are unioned in with flag 0. Rows of type sysname are dropped, and the
                    ' result is ordered by table and then column id.
                    Dim sCommand As String = "SELECT * FROM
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

                    Using conn As DbConnection = CreateConnection()
                        conn.Open()
                        Using rdr As DbDataReader = ExecuteReader(sCommand, conn)
                            While rdr IsNot Nothing AndAlso rdr.Read()
                                ' Names are upper-cased and passed through GetValidObjectName. The
                                ' 1-based column_id minus 1 gives a 0-based ordinal. For nvarchar,
                                ' the byte length is halved, so max_length 100 is stored as 50.
                                Schema_Columns.Rows.Add(
                                    GetValidObjectName(rdr.GetString(0).ToUpper),
                                    GetValidObjectName(rdr.GetString(1).ToUpper()),
                                    (rdr.GetInt32(2) - 1),
                                    (rdr.GetInt16(3) / IIf(rdr.GetString(5) = "nvarchar", 2, 1)),
                                    (rdr.GetInt32(4) <> 0))
                            End While
                        End Using
                    End Using

                End If
            ElseIf dbType = enumDBType.ODBC Then
                If Schema_Columns Is Nothing Then
                    Using conn As DbConnection = CreateConnection()
                        conn.Open()
                        Schema_Columns = conn.GetSchema("Columns")
                        If Schema_Columns.Columns.Contains("Column_Size") Then
                            Schema_Columns.Columns("Column_Size").ColumnName = "Character_Maximum_Length"
                        End If
                    End Using
                End If
            ElseIf dbType = enumDBType.Oracle Then
                If Schema_Columns Is Nothing Then
                    Me.Schema_Columns = New DataTable
                    With Schema_Columns
                        .Columns.Add("Table_Name", GetType(String))
                        .Columns.Add("Column_Name", GetType(String))
                        .Columns.Add("Ordinal_Position", GetType(Integer))
                        .Columns.Add("Character_Maximum_Length", GetType(Integer))
                        .Columns.Add("Primary_Key", GetType(Boolean))
                    End With

                    Using conn As DbConnection = Me.CreateConnection
                        conn.Open()
                        ' Columns are limited to the owner named by DatabaseName, upper-cased with
                        ' quotes doubled. The primary-key flag comes from joining the 'P'
                        ' constraint columns.
                        Using rdr As DbDataReader = Me.ExecuteReader(String.Format("SELECT 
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
    atc.owner = UPPER('{0}')
ORDER BY
    atc.table_name, atc.column_id", If(DatabaseName, "").Replace("'", "''")), conn, Nothing, 30)
                            Do While rdr IsNot Nothing AndAlso rdr.Read
                                ' data_length is halved, so 100 becomes 50. Oracle's column_id is
                                ' stored as read, without the shift to 0-based used for SQL Server
                                ' and PostgreSQL.
                                Schema_Columns.Rows.Add(
                                    rdr("table_name"),
                                    rdr("column_name"),
                                    rdr("column_id"),
                                    rdr("data_length") / 2,
                                    rdr("is_primary_key") = "YES")
                            Loop
                        End Using
                    End Using
                End If
            ElseIf dbType = enumDBType.PostgreSQL Then

                If Me.Schema_Columns Is Nothing Then
                    Me.Schema_Columns = New DataTable
                    With Schema_Columns
                        .Columns.Add("Table_Name", GetType(String))
                        .Columns.Add("Column_Name", GetType(String))
                        .Columns.Add("Ordinal_Position", GetType(Integer))
                        .Columns.Add("Character_Maximum_Length", GetType(Integer))
                        .Columns.Add("Primary_Key", GetType(Boolean))
                    End With
                    Dim sCommand As String
                    ' Only the 'public' schema is read, and a null character_maximum_length
                    ' becomes 0.
                    sCommand = "SELECT 
    c.table_name,
    c.column_name,
    c.ordinal_position,
    COALESCE(c.character_maximum_length, 0) as character_maximum_length,
    CASE 
        WHEN pk.column_name IS NOT NULL THEN true 
        ELSE false 
    END AS is_primary_key
FROM 
    information_schema.columns c
LEFT JOIN (
    SELECT 
        kcu.table_schema,
        kcu.table_name,
        kcu.column_name
    FROM 
        information_schema.table_constraints tc
    JOIN 
        information_schema.key_column_usage kcu
        ON tc.constraint_name = kcu.constraint_name
        AND tc.table_schema = kcu.table_schema
    WHERE 
        tc.constraint_type = 'PRIMARY KEY'
        AND tc.table_schema = 'public'
) pk
    ON c.table_schema = pk.table_schema
    AND c.table_name = pk.table_name
    AND c.column_name = pk.column_name
WHERE 
    c.table_schema = 'public'
ORDER BY 
    c.table_name,
    c.ordinal_position"

                    Using conn As DbConnection = Me.CreateConnection
                        conn.Open()
                        Using rdr As DbDataReader = Me.ExecuteReader(sCommand, conn)
                            Do While rdr IsNot Nothing AndAlso rdr.Read
                                ' The ordinal is shifted to 0-based, as for SQL Server.
                                Schema_Columns.Rows.Add(GetValidObjectName(rdr.GetString(0).ToUpper), GetValidObjectName(rdr.GetString(1).ToUpper), rdr.GetInt32(2) - 1, rdr.GetInt32(3), rdr.GetBoolean(4))
                            Loop
                        End Using
                    End Using
                End If
            Else
                ' Every other type reads the provider's Columns collection restricted by the
                ' database name, once per instance.
                Using conn As DbConnection = CreateConnection()
                    conn.Open()
                    If Schema_Columns Is Nothing Then
                        Schema_Columns = conn.GetSchema("Columns", New String() {dbDatabaseName})
                    End If
                End Using
            End If

            ' Keying by ordinal returns columns in ordinal order whatever the row order, so rows
            ' at ordinals 2, 0 and 1 come back as 0, 1, 2. The first name seen at an ordinal wins.
            Dim sortedColumns As New SortedDictionary(Of Integer, String)

            For Each row As DataRow In Schema_Columns.Rows
                Dim tbl_Name As String = CStr(row("Table_Name"))
                Dim col_Name As String = CStr(row("Column_Name"))
                Dim ord_Pos As Integer = CInt(row("Ordinal_Position"))

                ' For Excel, a row named with a leading underscore also matches, so "_Sheet1"
                ' counts for TableName "Sheet1".
                If tbl_Name.Equals(TableName, StringComparison.OrdinalIgnoreCase) OrElse (dbType = enumDBType.Excel And tbl_Name.Equals("_" & TableName, StringComparison.OrdinalIgnoreCase)) Then
                    If Not sortedColumns.ContainsKey(ord_Pos) Then
                        sortedColumns.Add(ord_Pos, col_Name.ToUpper)
                    End If
                End If
            Next

            Dim lstColumns As New List(Of String)
            For Each node As KeyValuePair(Of Integer, String) In sortedColumns
                ' Each name is stripped of brackets and passed through GetValidObjectName before
                ' it is returned.
                lstColumns.Add(GetValidObjectName(RemoveBrackets(node.Value)))
            Next


            Return lstColumns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The templates use placeholders such as part, num and fmt. Types without a case return an
    ''' empty list.
    ''' </summary>
    Public Overridable Function GetDateFunctions() As List(Of String)
        Dim lstDates As New List(Of String)
        lstDates.AddRange(New String() {})
        Select Case dbType
            Case enumDBType.Access
                lstDates.AddRange(New String() {"DATEPART(part,fld)", "DAY(fld)", "MONTH(fld)", "YEAR(fld)", "DATEDIFF(part,fld,Date)", "DATEADD(part,num,fld)", "MIN(fld)", "MAX(fld)"})
            Case enumDBType.Oracle
                lstDates.AddRange(New String() {"MIN(fld)", "MAX(fld)"})
            Case enumDBType.SQLite
                lstDates.AddRange(New String() {"Date(fld)", "TIME(fld)", "DATETIME(fld)", "STRFTIME(fmt,fld)", "MIN(fld)", "MAX(fld)"})
            Case enumDBType.SQL_Server
                lstDates.AddRange(New String() {"DATEPART(part,fld)", "DAY(fld)", "MONTH(fld)", "YEAR(fld)", "DATEDIFF(part,fld,Date)", "DATEADD(part,num,fld)", "MIN(fld)", "MAX(fld)"})
            Case enumDBType.PostgreSQL
                lstDates.AddRange(New String() {"DATEPART(part,fld)", "MIN(fld)", "MAX(fld)"})
            Case enumDBType.ODBC
                lstDates.AddRange(New String() {"EXTRACT(part FROM fld)", "MIN(fld)", "MAX(fld)"})
        End Select
        Return lstDates
    End Function

    Public Overridable Function GetIndexList(TableName As String) As List(Of String)
        Dim lstColumns As New List(Of String)()

        Select Case dbType
            ' Oracle rebuilds Schema_IndexColumns on each call with only this table's rows from
            ' USER_IND_COLUMNS. The table name is upper-cased and its quotes are doubled.
            Case enumDBType.Oracle
                ' Query to fetch all indexed columns for the table
                Me.Schema_IndexColumns = New DataTable
                With Schema_IndexColumns
                    .Columns.Add("Table_Name", GetType(String))
                    .Columns.Add("Column_Name", GetType(String))
                End With

                Dim sCommand As String = String.Format("SELECT
  a.TABLE_NAME,
  a.COLUMN_NAME
FROM
  USER_IND_COLUMNS a
WHERE
  a.TABLE_NAME = '{0}' AND
  a.INDEX_NAME IS NOT NULL
ORDER BY
  a.TABLE_NAME,
  a.COLUMN_POSITION", TableName.ToUpper.Replace("'", "''"))

                Using conn As DbConnection = Me.CreateConnection
                    conn.Open()
                    Using rdr As DbDataReader = Me.ExecuteReader(sCommand, conn)
                        Do While rdr IsNot Nothing AndAlso rdr.Read
                            Schema_IndexColumns.Rows.Add(rdr("TABLE_NAME"), rdr("COLUMN_NAME"))
                            lstColumns.Add(CStr(rdr("COLUMN_NAME")).ToUpper)
                        Loop
                    End Using
                End Using

            ' SQL Server, PostgreSQL and SQLite load IndexColumns once and filter it by table,
            ' ignoring case. Other types go straight to the Indexes section below.
            Case enumDBType.SQL_Server, enumDBType.PostgreSQL, enumDBType.SQLite
                ' Use the Schema Table approach for the other databases (ODBC has no IndexColumns
                ' collection, so it reads the Indexes below)
                If Me.Schema_IndexColumns Is Nothing Then
                    Using conn As DbConnection = CreateConnection()
                        conn.Open()

                        Dim restrictions As String() = {CStr(modCommon.TestNull(dbDatabaseName, Nothing)), Nothing, TableName}

                        Me.Schema_IndexColumns = conn.GetSchema("IndexColumns")

                    End Using
                End If

                For Each column As DataRow In Me.Schema_IndexColumns.Rows
                    Dim tbl_name As String = column("Table_Name")
                    Dim col_name As String = column("Column_Name")

                    If tbl_name.Equals(TableName, StringComparison.OrdinalIgnoreCase) Then
                        ' Add indexed column to the list
                        lstColumns.Add(col_name.ToUpper)

                    End If
                Next

        End Select

        ' Handle other cases for primary key if it wasn't retrieved from Schema_IndexColumns
        Using conn As DbConnection = CreateConnection()
            conn.Open()

            ' With a database name, Indexes is loaded once with that name as the restriction. ODBC
            ' without one re-reads Indexes for this table on every call.
            If Me.dbDatabaseName <> "" Then
                Dim restrictions As String() = {dbDatabaseName}
                If Me.Schema_Indexes Is Nothing Then
                    Me.Schema_Indexes = conn.GetSchema("Indexes", restrictions)
                End If
            ElseIf Me.dbType = enumDBType.ODBC Then
                ' ODBC gives the indexes of the one table named, so they are read for each table
                Dim restrictions As String() = {Nothing, Nothing, TableName}
                Me.Schema_Indexes = conn.GetSchema("Indexes", restrictions)
            Else
                If Me.Schema_Indexes Is Nothing Then
                    Me.Schema_Indexes = conn.GetSchema("Indexes")
                End If
            End If

        End Using

        For Each row As DataRow In Me.Schema_Indexes.Rows
            Dim tbl_Name As String = row("Table_Name")
            Dim col_Name As String = "PrimaryKey"

            If Me.Schema_Indexes.Columns.Contains("Column_Name") AndAlso Not IsDBNull(row("Column_Name")) Then
                col_Name = row("Column_Name")
            End If

            ' At most one name is added here, and only when the earlier pass found nothing. That
            ' first match is often "PrimaryKey" when the provider gives no Column_Name.
            If tbl_Name.Equals(TableName, StringComparison.OrdinalIgnoreCase) AndAlso lstColumns.Count = 0 Then
                ' Fallback to primary key if no index columns found
                lstColumns.Add(col_Name.ToUpper)
            End If
        Next


        Return lstColumns
    End Function

    Public Overridable Function GetMathFunctions() As List(Of String)
        Dim lstMath As New List(Of String)()
        ' Every type gets these eight templates. Access, ODBC and SQLite add ROUND, and Oracle,
        ' PostgreSQL and SQL Server add a truncation template as well.
        lstMath.AddRange(New String() {"ABS(fld)", "CEIL(fld)", "FLOOR(fld)", "EXP(fld)", "LN(fld)", "MOD(fld,div)", "POWER(fld,exp)", "SQRT(fld)"})
        Select Case dbType
            Case enumDBType.Access, enumDBType.ODBC
                lstMath.AddRange(New String() {"ROUND(fld,dec)"})
            Case enumDBType.Oracle
                lstMath.AddRange(New String() {"ROUND(fld,dec)", "TRUNC(fld,dec)"})
            Case enumDBType.PostgreSQL
                lstMath.AddRange(New String() {"ROUND(fld,dec)", "TRUNC(fld,dec)"})
            Case enumDBType.SQLite
                lstMath.AddRange(New String() {"ROUND(fld,dec)"})
            Case enumDBType.SQL_Server
                lstMath.AddRange(New String() {"ROUND(fld,dec)", "TRUNCATE(fld,dec)"})
        End Select
        Return lstMath
    End Function

    ''' <summary>
    ''' Builds the same COUNT(*) statement as the async form, except that a plain table name passes
    ''' through FullTableName. A timeout returns -1.
    ''' </summary>
    Public Overridable Function GetRecordCount(TableName As String, TimeoutOverride As Integer) As Integer
        Try

            Dim sql As String = ""

            If TableName.ToUpper.Contains("SELECT ") Then
                If TableName.ToUpper.Contains("ORDER BY") Then
                    sql = String.Format("SELECT COUNT(*) FROM ({0}) dta", SQLAddLimitOffset(TableName))
                Else
                    sql = String.Format("SELECT COUNT(*) FROM ({0}) dta", TableName)
                End If
            Else
                sql = String.Format("SELECT COUNT(*) FROM {0} Dta", FullTableName(TableName))
            End If
            Return Me.ExecuteScalar(sql, TimeoutOverride)
        Catch ex As Exception
            If IsTimeoutException(ex) Then
                Return -1
            Else
                Throw
            End If
        End Try
    End Function
    Public Function GetSchemaTable(TableName As String, conn As DbConnection) As DataTable
        ' Unlike the async form, TableName is always placed after FROM, so it must be a table name
        ' and not a query.
        Using cmd As DbCommand = CreateCommand($"Select * FROM {TableName}", conn)
            Using rdr As DbDataReader = cmd.ExecuteReader(CommandBehavior.SchemaOnly)
                Return rdr.GetSchemaTable
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Returns distinct values in column order, skipping nulls. WhereClause is inserted verbatim.
    ''' </summary>
    Public Overridable Function GetRecordList(TableName As String, ColumnName As String, Optional WhereClause As String = "") As List(Of String)
        Dim lstItems As New List(Of String)
        Using conn As DbConnection = CreateConnection()
            conn.Open()
            Using reader As DbDataReader = ExecuteReader(String.Format("Select DISTINCT {0} FROM {1} Dta {2} ORDER BY {3}", ColumnName, FullTableName(TableName), WhereClause, ColumnName), conn)
                While reader IsNot Nothing AndAlso reader.Read
                    If Not reader.IsDBNull(0) Then
                        lstItems.Add(reader.GetValue(0).ToString)
                    End If
                    ' The test first passes after the 5001st value. A note string is then appended
                    ' as an extra item, giving 5002 entries.
                    If lstItems.Count > 5000 Then
                        lstItems.Add("Only first 5000 items shown...")
                        Exit While
                    End If
                End While
            End Using
        End Using
        Return lstItems
    End Function

    Public Overridable Function GetReservedWords() As List(Of String)
        ' A Static local in an instance method is kept per instance. The first call's result,
        ' including the empty list ODBC gets, is returned on every later call.
        Static lstReservedWords As List(Of String) = Nothing

        If lstReservedWords Is Nothing Then
            lstReservedWords = New List(Of String)
            If dbType <> enumDBType.ODBC Then
                Using conn As DbConnection = CreateConnection()
                    conn.Open()
                    If Schema_ReservedWords Is Nothing Then
                        Schema_ReservedWords = conn.GetSchema("ReservedWords")
                    End If
                End Using

                For Each row As DataRow In Schema_ReservedWords.Rows
                    lstReservedWords.Add(row("ReservedWord"))
                Next
            End If
        End If

        Return lstReservedWords
    End Function

    Public Overloads Function GetShortName(path As String) As String
        Dim sb As New System.Text.StringBuilder(259)
        Dim l As Integer = GetShortPathName(path, sb, 259)
        ' A return of 0 raises IOException. Otherwise the buffer's text is returned.
        If l = 0 Then
            Throw New IOException("Could not retrieve short name", l)
        Else
            Return sb.ToString
        End If
    End Function

    ''' <summary>
    ''' The declared type is Object, but a List(Of String) is returned.
    ''' </summary>
    Public Overridable Function GetStringFunctions() As Object
        Dim lstText As New List(Of String)
        lstText.AddRange(New String() {"LOWER(fld)", "UPPER(fld)", "TRIM(fld)", "TRANSLATE(fld Using name)"})
        Select Case dbType
            Case enumDBType.Access, enumDBType.ODBC
                lstText.AddRange(New String() {"LEN(fld)", "SUBSTR(fld,pos,len)", "LEFT(fld,num)", "RIGHT(fld,num)", "UCASE(fld)", "LCASE(fld)"})
            Case enumDBType.PostgreSQL
                lstText.AddRange(New String() {"CONCAT(fld,str)", "REPLACE(fld,find,str)", "SUBSTRING(fld,pos,len)"})
            Case enumDBType.Oracle
                lstText.AddRange(New String() {"LENGTH(fld)", "SUBSTR(fld,pos,len)"})
            Case enumDBType.SQLite
                lstText.AddRange(New String() {"LENGTH(fld)", "REPLACE(fld,find,str)", "SUBSTR(fld,pos,len)", "INSTR(fld,str)"})
            Case enumDBType.SQL_Server
                lstText.AddRange(New String() {"CONCAT(fld,str)", "LEN(fld)", "REPLACE(fld,find,str)", "SUBSTR(fld,pos,len)", "LEFT(fld,num)", "RIGHT(fld,num)"})
        End Select
        Return lstText
    End Function

    Public Overridable Function GetTableList() As List(Of String)
        Dim lstTables As New List(Of String)

        ' LastException is cleared at the start of each call.
        LastException = Nothing

        If dbType = enumDBType.SQL_Server Then
            If Me.Schema_Tables Is Nothing Then
                Using conn As DbConnection = Me.CreateConnection
                    conn.Open()
                    Me.Schema_Tables = conn.GetSchema("Tables")
                End Using
            End If
        ElseIf dbType = enumDBType.Oracle Then
            If Me.Schema_Tables Is Nothing Then
                Using conn As DbConnection = Me.CreateConnection
                    conn.Open()

                    ' Oracle restricts the collection to tables owned by UserName, upper-cased.
                    Dim restrictions() As String = New String() {Me.UserName.ToUpper}
                    Me.Schema_Tables = conn.GetSchema("Tables", restrictions)
                End Using
            End If
        ElseIf (Me.dbDatabaseName = "" Or dbType = enumDBType.PostgreSQL) OrElse dbType = enumDBType.ODBC Then
            If Me.Schema_Tables Is Nothing Then
                Using conn As DbConnection = Me.CreateConnection
                    conn.Open()
                    Me.Schema_Tables = conn.GetSchema("Tables")
                End Using
            End If
        Else
            If Me.Schema_Tables Is Nothing Then
                Using conn As DbConnection = Me.CreateConnection
                    conn.Open()
                    ' This branch restricts the collection by the database name and TempDBName.
                    Me.Schema_Tables = conn.GetSchema("Tables", New String() {Me.dbDatabaseName, Me.TempDBName})
                End Using
            End If
        End If
        For Each Row As DataRow In Me.Schema_Tables.Rows
            Dim tbl_Name As String = Row("Table_Name").ToString.ToUpper
            Dim bolValid As Boolean = False

            ' Oracle keeps rows whose Owner equals DatabaseName, ignoring case. Other types keep
            ' only TABLE or BASE TABLE rows, which excludes views.
            Select Case DatabaseType
                Case enumDBType.Oracle
                    bolValid = DatabaseName.Equals(Row("Owner").ToString(), StringComparison.OrdinalIgnoreCase)
                Case Else
                    Dim tbl_Type As String = Row("Table_Type").ToString.ToUpper
                    bolValid = tbl_Type = "TABLE" Or tbl_Type = "BASE TABLE"
                    Dim strSchema As String = ""

                    If Schema_Tables.Columns.Contains("Table_Schema") Then
                        strSchema = modCommon.TestNull(Row("Table_Schema"), "").ToString.ToUpper
                    End If
                    Select Case DatabaseType
                        Case enumDBType.SQL_Server
                            ' SQL Server keeps only the DBO schema and drops names starting with
                            ' SYS_. PostgreSQL drops PGA_ names, and ODBC drops names starting
                            ' with "~".
                            If tbl_Name.StartsWith("SYS_") Or strSchema.ToUpper <> "DBO" Then
                                bolValid = False
                            End If
                        Case enumDBType.PostgreSQL
                            If tbl_Name.StartsWith("PGA_") Then
                                bolValid = False
                            End If
                        Case enumDBType.ODBC
                            If tbl_Name.StartsWith("~") Then
                                bolValid = False
                            End If
                    End Select

            End Select
            If bolValid Then
                ' The name is upper-cased above and then passed through Proper for the returned
                ' form.
                lstTables.Add(Proper(tbl_Name))
            End If
        Next
        Return lstTables
    End Function

    Public Function GetTableViewList() As List(Of String)
        ' Tables come first, then GetViewList is appended to the same list. A Nothing table list
        ' is returned without adding views.
        Dim lstViews As List(Of String) = GetTableList()

        If lstViews Is Nothing Then Return Nothing

        lstViews.AddRange(GetViewList)


        Return lstViews
    End Function

End Class
