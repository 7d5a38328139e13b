' Adds a primary key to a table and lists a table's columns, choosing per database type between
' hand-written catalog queries and the provider's own schema calls. GetColumnListAsync fills the
' shared Schema_Columns table once with the columns of every table. That table carries Table_Name,
' Column_Name and Ordinal_Position. The common code at the end then filters it by table name and
' returns the names in ordinal order. Because the cache is only filled while Schema_Columns is
' Nothing, columns added after the first call stay unseen until it is set back to Nothing.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.SqlParser.SqlCodeDom
Imports System.Data.SQLite
Imports Oracle.ManagedDataAccess.Client
Imports Oracle.ManagedDataAccess.Types

Partial Public MustInherit Class clsDB
	Implements IDisposable


	''' <summary>
	''' Returns True unless the statement result equals CantAlterTable. SQLite cannot add a key with
	''' ALTER TABLE, so there the table is rebuilt from dtTemplate and ColumnName is not used.
	''' </summary>
	Public Async Function AddPrimaryKeyAsync(TableName As String, ColumnName As String, dtTemplate As DataTable,
											 prog As IProgress(Of clsProgress), ct As System.Threading.CancellationToken) As Task(Of Boolean)
		Dim sql = ""

		Select Case Me.DatabaseType
			Case enumDBType.Oracle
				' Here, as on SQL Server and PostgreSQL, a constraint name is unique in the whole
				' schema, so the engine names the key, as it does for CREATE TABLE's keys. A name
				' made from the column alone clashed with another table's key on that column.
				sql = $"ALTER TABLE {TableName} ADD PRIMARY KEY ({ColumnName})"
			Case enumDBType.SQLite
				Return Await ChangeTableSchemaBruteForceAsync(TableName, dtTemplate, prog, ct)
			Case enumDBType.SQL_Server, enumDBType.PostgreSQL
				sql = $"ALTER TABLE {TableName} ADD PRIMARY KEY ({ColumnName})"
			Case Else

				' Other engines get an explicit constraint name made of PK_ and the column, so
				' column ID gives PK_ID; table and column are inserted into the text as given,
				' without quoting.
				sql = $"ALTER TABLE {TableName} ADD CONSTRAINT PK_{ColumnName} PRIMARY KEY ({ColumnName})"
		End Select
		' A failed statement gives -2 (LastException holds the cause) and returns False.
		Return Await ExecuteNonQueryAsync(sql, ct) <> enumExecuteErrors.CantAlterTable
	End Function

	''' <summary>
	''' Names come back uppercased, in ordinal order, each passed through GetValidObjectName; a
	''' table with no matching rows gives an empty list rather than an error.
	''' </summary>
	Public Overridable Async Function GetColumnListAsync(TableName As String) As Task(Of List(Of String))



		' Brackets are stripped so the name compares against the bare Table_Name values held in
		' the schema table.
		TableName = RemoveBrackets(TableName)
		If dbType = enumDBType.Text OrElse dbType = enumDBType.CSV OrElse dbType = enumDBType.DBase OrElse dbType = enumDBType.ODBC Then
			' The schema is fetched once per instance and reused afterwards. It holds the columns
			' of every table, so later calls for other tables find theirs.
			If Me.Schema_Columns Is Nothing Then
				Using CN = CreateConnection()
					Await CN.OpenAsync


					' The common filter below reads Table_Name, Column_Name and Ordinal_Position
					' from this table by name, so the provider's Columns collection must carry
					' those columns.
					Schema_Columns = CN.GetSchema("Columns")
					' Later lookups on the table name ignore case.
					Schema_Columns.CaseSensitive = False

				End Using ' CN

			End If

		ElseIf dbType = enumDBType.SQL_Server Then
			If Schema_Columns Is Nothing Then
				' Built with the same column names as a provider Columns schema, so the shared
				' filter at the end works for this branch too.
				Schema_Columns = New DataTable
				With Schema_Columns
					.Columns.Add("Table_Name", GetType(String))
					.Columns.Add("Column_Name", GetType(String))
					.Columns.Add("Ordinal_Position", GetType(Integer))
					.Columns.Add("Character_Maximum_Length", GetType(Integer))
					.Columns.Add("Primary_Key", GetType(Boolean))
				End With
				' Views are unioned in with a key flag of 0. sysname shares nvarchar's
				' system_type_id, so the type join would give every nvarchar column a second row;
				' the typname filter drops it.
				Dim sql As String = "SELECT * FROM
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

				Using CN = CreateConnection()
					Await CN.OpenAsync
					Using reader As DbDataReader = Await ExecuteReaderAsync(sql, CN)

						Do While reader IsNot Nothing AndAlso Await reader.ReadAsync
							' nvarchar reports max_length in bytes, two per character, so
							' nvarchar(50) reads 100 and is stored as 50; column_id 1 is stored as
							' ordinal 0.
							Schema_Columns.Rows.Add(
								GetValidObjectName(reader.GetString(0).ToUpper),
								 GetValidObjectName(reader.GetString(1).ToUpper),
								reader.GetInt32(2) - 1,                 ' column order (base 0 for standardization)
								  CShort(reader.GetInt16(3) / IIf(reader.GetString(5) = "nvarchar", 2, 1)),       ' max_length
								CBool(reader.GetInt32(4))                ' is_primary_key (convert bit to boolean if necessary)
							)
						Loop
					End Using

				End Using



			End If
		ElseIf dbType = enumDBType.ODBC Then
			If Schema_Columns Is Nothing Then

				Using CN = CreateConnection()
					CN.Open()
					Me.Schema_Columns = CN.GetSchema("Columns")
					' Renames the provider's Column_Size so this table uses the
					' Character_Maximum_Length name that the other branches build.
					If Schema_Columns.Columns.Contains("Column_Size") Then
						Me.Schema_Columns.Columns("Column_Size").ColumnName = "Character_Maximum_Length"
					End If
				End Using



			End If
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

				Using CN = CreateConnection()

					Await CN.OpenAsync

					' Only columns owned by the schema named DatabaseName are read, with single
					' quotes doubled so the name stays one literal. The key flag arrives as the
					' text YES or NO.
					Using reader = ExecuteReader($"SELECT 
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
    atc.owner = UPPER('{DatabaseName?.Replace("'", "''")}')
ORDER BY
    atc.table_name, atc.column_id", CN, Nothing, 30)


						Do While reader IsNot Nothing AndAlso Await reader.ReadAsync
							' data_length is halved, so 40 is stored as 20, and column_id is kept
							' as read, starting at 1.
							Schema_Columns.Rows.Add(
								 reader("table_name"),       ' table_name
								reader("column_name"),       ' column_name
								reader("column_id"),          ' column_id
								reader("data_length") / 2,   ' max_length
								reader("is_primary_key") = "YES"  ' is_primary_key
							)
						Loop
					End Using

				End Using

			End If
		ElseIf dbType = enumDBType.PostgreSQL Then
			If Schema_Columns Is Nothing Then
				Schema_Columns = New DataTable
				With Schema_Columns
					.Columns.Add("Table_Name", GetType(String))
					.Columns.Add("Column_Name", GetType(String))
					.Columns.Add("Ordinal_Position", GetType(Integer))
					.Columns.Add("Character_Maximum_Length", GetType(Integer))
					.Columns.Add("Primary_Key", GetType(Boolean))
				End With

				' Only the public schema is read. COALESCE turns the null length of non-character
				' columns into 0, which GetInt32 could not read.
				Dim sql As String = "SELECT 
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

				Using CN = CreateConnection()
					CN.Open()

					Using reader As DbDataReader = ExecuteReader(sql, CN)

						Do While reader IsNot Nothing AndAlso reader.Read

							' Ordinals shift down by one, as in the SQL Server branch, so
							' ordinal_position 1 becomes 0.
							Schema_Columns.Rows.Add(
								GetValidObjectName(reader.GetString(0).ToUpper),        ' table_name
								 GetValidObjectName(reader.GetString(1).ToUpper), ' column_name
								reader.GetInt32(2) - 1,                   ' ordinal_position
						   reader.GetInt32(3),          ' character_maximum_length
								reader.GetBoolean(4)                      ' is_primary_key
							)
						Loop

					End Using
				End Using

			End If
		Else


			If Me.Schema_Columns Is Nothing Then
				Using CN = CreateConnection()
					Await CN.OpenAsync
					If Schema_Columns Is Nothing Then
						' The database name goes in as the first restriction value of the Columns
						' collection, narrowing what the provider returns.
						Schema_Columns = CN.GetSchema("Columns", {dbDatabaseName})

					End If

				End Using
			End If

		End If

		' The next bit ensures that multiple indexes are correctly sorted in order.
		Dim dict As New SortedDictionary(Of Integer, String)

		' Each row is matched without regard to case. For Excel, a name with a leading underscore
		' also matches, so Sheet1 finds rows listed under _Sheet1.
		For Each row As DataRow In Schema_Columns.Rows
			Dim tb As String = row("Table_Name")
			Dim col As String = row("Column_Name")
			Dim ord As Integer = row("Ordinal_Position")
			If tb.Equals(TableName, StringComparison.OrdinalIgnoreCase) OrElse (dbType = enumDBType.Excel And tb.Equals("_" & TableName, StringComparison.OrdinalIgnoreCase)) Then
				' When two rows share an ordinal, only the first one read is kept, so a column
				' listed twice appears once.
				If dict.ContainsKey(ord) = False Then
					dict.Add(ord, col.ToUpper)
				End If

			End If
		Next

		Dim ls As New List(Of String)
		' SortedDictionary enumerates by ascending key, so rows read with ordinals 2, 0, 1 come
		' out as columns 0, 1, 2, each normalized again before return.
		For Each kvp In dict
			ls.Add(GetValidObjectName(RemoveBrackets(kvp.Value)))
		Next
		Return ls

	End Function



End Class
