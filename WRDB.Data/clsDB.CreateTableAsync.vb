Imports System.Data.Common
Imports System.Threading

Partial Public MustInherit Class clsDB
    Implements IDisposable

#Region "CreateTableAsync"

    Public Async Function CreateTableAsync(dt As Datatable, ColumnNames() As String, ColumnTypes() As enumColType, SqlString As String) As Task(Of Boolean)
        ' 1. Build the DataTable structure
        For i As Integer = 0 To ColumnNames.Length - 1
            ' Choose is 1-based, so enumColType values 0 to 4 map in this order: String, Double,
            ' Integer, Boolean, Date. Keep this list in step with the enum's numeric order.
            dt.Columns.Add(ColumnNames(i), Choose(ColumnTypes(i) + 1, GetType(String), GetType(Double), GetType(Integer), GetType(Boolean), GetType(DateTime)))
        Next
        ' 2. Data is retrieved but as a datareader and therefore we need to convert each row
        Using cn As DbConnection = CreateConnection()
            Await cn.OpenAsync()
            Using dr As DbDataReader = Await ExecuteReaderAsync(SqlString, cn)
                ' If ExecuteReaderAsync returns Nothing, no rows are loaded and the method still
                ' returns True.
                While dr IsNot Nothing AndAlso dr.Read()
                    ' The array is sized to the column list. GetValues copies only as many fields
                    ' as fit, so any extra reader fields are dropped.
                    Dim objArray(ColumnNames.Length - 1) As Object
                    dr.GetValues(objArray)
                    dt.Rows.Add(objArray)
                End While
            End Using
        End Using 'the connection is automatically closed

        ResetSchema()

        Return True
    End Function


    ''' <summary>
    ''' Creates a basic structure table with the supplied columns or column types
    ''' </summary>
    ''' <param name="TableName">Table name between 1 and 128 characters</param>
    ''' <param name="ColumnNames">List of Unique column names between 1 and 128 characters</param>
    ''' <param name="ColumnTypes">List of column types</param>
    Public Async Function CreateTableAsync(TableName As String, ColumnNames() As String, ColumnTypes() As enumColType) _
       As Task(Of Boolean)
        LastException = Nothing

        'check table doesn't already exist
        If Await TableExistsAsync(TableName) Then Return True

        Dim Columns As New List(Of String)
        Dim Column As String
        For i As Integer = 0 To ColumnNames.Length - 1
            Column = GetValidObjectName(ColumnNames(i)) & " "
            '2.4.3 File name column is length 254
            If ColumnTypes(i) = enumColType.String Then
                ' dBase gets VARCHAR(254) and every other engine gets VARCHAR(255).
                Column &= If(dbType = enumDBType.DBase, "VARCHAR(254)", "VARCHAR(255)")
            Else
                If ColumnTypes(i) = enumColType.Double Then
                    Select Case dbType
                        Case enumDBType.Access, enumDBType.Text, enumDBType.DBase, enumDBType.Excel, enumDBType.CSV
                            Column &= "DOUBLE"
                        Case enumDBType.Oracle
                            Column &= "BINARY_DOUBLE"
                        Case Else
                            Column &= "FLOAT"
                    End Select
                Else
                    If ColumnTypes(i) = enumColType.Integer Then
                        Select Case dbType
                            Case enumDBType.Oracle
                                Column &= "NUMBER(8)"
                            Case enumDBType.SQLite, enumDBType.PostgreSQL
                                Column &= "INTEGER"
                            Case Else
                                Column &= "INT"
                        End Select
                    Else
                        If ColumnTypes(i) = enumColType.Boolean Then
                            Select Case dbType
                                Case enumDBType.Access, enumDBType.SQL_Server, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV, enumDBType.ODBC
                                    Column &= "BIT"
                                Case enumDBType.Oracle
                                    Column &= "NUMBER(1)"
                                Case Else
                                    Column &= "BOOL"
                            End Select
                        Else
                            If ColumnTypes(i) = enumColType.Date Then
                                Column &= If(dbType = enumDBType.Oracle, "DATE", "DATETIME")
                            End If
                        End If
                    End If
                End If
            End If
            Columns.Add(Column)
        Next

        Dim sql = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(Columns, False))
        Dim Result As Integer = Await ExecuteNonQueryAsync(sql, CancellationToken.None)
        ResetSchema()

        ' ExecuteNonQueryAsync returns -2 on failure. ResetSchema has already run by this point,
        ' even when the create failed.
        If Result = enumExecuteErrors.CantCreateTable Then Throw New DbSqlException("An error occurred while trying to create the table.", sql)
        Return True
    End Function

    ''' <summary>
    ''' Creates a basic structure table with the supplied columns or column types
    ''' </summary>
    ''' <param name="TableName">Table name between 1 and 128 characters</param>
    ''' <param name="dtTemplate">Datatable used to build the new table schema</param>
    Public Async Function CreateTableAsync(TableName As String, dtTemplate As DataTable) As Task(Of Boolean)

        'to add a key column to an existing table is more complicated
        Dim sql = SQLCreateTable(TableName, dtTemplate)
        ' An existing table is only emptied, so its columns are not changed to match the template.
        ' The sql built above is used only when the table is new.
        If Await TableExistsAsync(FullTableName(TableName)) Then
            Await ExecuteNonQueryAsync("DELETE FROM " & FullTableName(TableName), CancellationToken.None)
        Else   'create table from template
            ' This drops any view with the same name so it cannot block CREATE TABLE.
            Await DropViewAsync(FullTableName(TableName))
            Dim Result As Integer = Await ExecuteNonQueryAsync(sql, CancellationToken.None)
            ResetSchema()
            If Result = enumExecuteErrors.CantCreateTable Then Throw New DbSqlException("An error occurred while trying to create the table.", sql)
        End If

        Return True
    End Function


    ''' <summary>
    ''' Creates a basic structure table with the supplied columns or column types
    ''' </summary>
    ''' <param name="TableName">Table name between 1 and 128 characters</param>
    ''' <param name="dtTemplate">Datatable used to build the new table schema</param>
    Public Async Function CreateTableAsync(TableName As String, dtTemplate As DataTable, ct As CancellationToken) As Task(Of Boolean)

        'to add a key column to an existing table is more complicated
        Dim sql = SQLCreateTable(TableName, dtTemplate)
        LastException = Nothing
        If Await TableExistsAsync(FullTableName(TableName)) Then
            Await ExecuteNonQueryAsync("DELETE FROM " & FullTableName(TableName), ct)
        Else   'create table from template
            DropView(FullTableName(TableName))
            Dim Result As Integer = Await ExecuteNonQueryAsync(sql, ct)
            ResetSchema()
            If Result = enumExecuteErrors.CantCreateTable Then Throw New DbSqlException("An error occurred while trying to create the table.", sql)
        End If

        Return True
    End Function

#End Region
#Region "DropIndexAsync"
    ''' <summary>
    '''     Drops the supplied index
    ''' </summary>
    Public Async Function DropIndexAsync(TableName As String, ColumnName As String,
            Optional dtTempTemplate As DataTable = Nothing, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)
        ' If the table is missing, the method returns False and nothing is dropped.
        If Not Await TableExistsAsync(TableName) Then Return False

        Dim Success As Boolean = False
        ' This only checks that the table has some index, not this particular one. If it has none,
        ' the method returns False without running any SQL.
        If Await IsTableIndexedAsync(TableName) Then
            Select Case DatabaseType
                Case enumDBType.SQLite, enumDBType.Oracle
                    ' SQLite and Oracle take no ON clause in DROP INDEX. The index name must
                    ' follow the TableName_ColumnName form, using the bare table name.
                    Success = Await ExecuteNonQueryAsync($"DROP INDEX {TableName}_{ColumnName}", ct) <> enumExecuteErrors.CantDropTable
                Case Else
                    Success = Await ExecuteNonQueryAsync($"DROP INDEX {TableName}_{ColumnName} ON {FullTableName(TableName)}", ct) <> enumExecuteErrors.CantDropTable
            End Select

            ' These are set to Nothing after every drop attempt, whether it succeeded or failed.
            LastException = Nothing
            Schema_Indexes = Nothing
            Schema_IndexColumns = Nothing
        End If

        Return Success
    End Function

#End Region
End Class
