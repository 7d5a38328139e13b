' Supplies the MySQL side of the clsDB database layer. It builds MySqlClient commands, adapters,
' command builders, parameters and connections from the DataSource, DatabaseName, UserName and
' Password settings the base class holds. Schema questions are answered from information_schema. A
' name such as "db.table" is split into schema and table, and string values are escaped before
' they are placed inside SQL literals. Table and view names are loaded together into two cached
' lists that the sync and async methods share, and a request within one second of the last refresh
' gets the cached lists back without querying the server.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient

Public Class clsDBMySQL
    Inherits clsDB

#Region "Constructors and Destructors"
    Public Sub New()
    End Sub
#End Region

#Region "Members"
    ''' <summary>
    ''' Time of the last cache refresh. It starts one day in the past so the first list request
    ''' always goes to the server.
    ''' </summary>
    Private LastRequest As DateTime = Now.AddDays(-1)
    ''' <summary>
    ''' These same list instances are handed back to callers, so the next refresh clears and refills
    ''' any list a caller is still holding.
    ''' </summary>
    Private ReadOnly lstTables As New List(Of String)
    Private ReadOnly lstViews As New List(Of String)
#End Region

#Region "Methods"
    ''' <summary>
    ''' Backslashes are doubled first and single quotes second, so both are taken literally inside a
    ''' single-quoted MySQL string. For example, O'Brien\x becomes O''Brien\\x. The % and _
    ''' characters are left as they are.
    ''' </summary>
    Private Shared Function EscapeSql(Value As String) As String
        Return Replace(Replace(Value, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' The copy is a new instance, so its table and view cache starts empty and its LastRequest
    ''' starts one day back.
    ''' </summary>
    Public Overrides Function Clone() As clsDB
        Dim db As clsDB = New clsDBMySQL
        CloneSelf(db)
        Return db
    End Function

    Public Overrides Function CreateCommand(SqlString As String, Connection As DbConnection) As DbCommand
        Return New MySqlCommand(SqlString, Connection)
    End Function

    ''' <summary>
    ''' The DirectCast throws InvalidCastException unless da is a MySqlDataAdapter.
    ''' </summary>
    Public Overrides Function CreateCommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        Return New MySqlCommandBuilder(DirectCast(da, MySqlDataAdapter))
    End Function

    Public Overrides Function CreateDataAdapter(ByVal SqlString As String, ByVal Connection As DbConnection) As DbDataAdapter
        Return New MySqlDataAdapter(SqlString, Connection)
    End Function

    Public Overrides Function CreateDataAdapter(ByVal Command As DbCommand) As DbDataAdapter
        Return New MySqlDataAdapter(Command)
    End Function

    ''' <summary>
    ''' Maps six .NET types to MySQL types, with Boolean stored as Byte, and throws for any other
    ''' type. The parameter comes back with Value set to DBNull and is not added to the command's
    ''' Parameters collection. Size is applied only when it is greater than zero.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As DbCommand, ParameterName As String, DataType As Type, Optional Size As Integer = 0) As DbParameter
        Dim DbType As MySqlDbType
        If DataType Is GetType(String) Then
            DbType = MySqlDbType.VarChar
        ElseIf DataType Is GetType(Date) Then
            DbType = MySqlDbType.DateTime
        ElseIf DataType Is GetType(Double) Then
            DbType = MySqlDbType.Double
        ElseIf DataType Is GetType(Integer) Then
            DbType = MySqlDbType.Int32
        ElseIf DataType Is GetType(Boolean) Then
            DbType = MySqlDbType.Byte
        ElseIf DataType Is GetType(Short) Then
            DbType = MySqlDbType.Int16
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If

        ' The cast assumes Command was created by this class, so that CreateParameter yields a
        ' MySqlParameter.
        Dim prm As MySqlParameter = CType(Command.CreateParameter, MySqlParameter)
        With prm
            .ParameterName = ParameterName
            .MySqlDbType = DbType
            If Size > 0 Then .Size = Size
            .Value = DBNull.Value
        End With
        Return prm
    End Function

    ''' <summary>
    ''' Pooling is turned off, so each Open makes its own server connection. The connection is
    ''' returned unopened, and the caller must dispose of it.
    ''' </summary>
    Public Overrides Function CreateConnection() As DbConnection
        Dim csb As New MySqlConnectionStringBuilder With {
            .Server = Me.DataSource,
            .Database = Me.DatabaseName,
            .UserID = Me.UserName,
            .Password = Me.Password,
            .Pooling = False
        }
        ' create the connection object
        CreateConnection = New MySqlConnection(csb.ConnectionString)
    End Function

    ''' <summary>
    ''' Connects with an empty Database so the server can be reached before the target database
    ''' exists. Returns True on success and otherwise throws, wrapping the server error.
    ''' </summary>
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Dim csb As New MySqlConnectionStringBuilder With {
            .Server = Me.DataSource,
            .Database = "",
            .UserID = Me.UserName,
            .Password = Me.Password
        }
        Dim con As New MySqlConnection(csb.ConnectionString)
        ' Backticks inside the name are doubled so the name stays one quoted identifier. For
        ' example, my`db becomes `my``db`.
        Dim cmd As New MySqlCommand("CREATE DATABASE `" & Replace(DatabaseName, "`", "``") & "`", con)
        Try
            con.Open()
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Throw New ApplicationException("Unable to create MySQL database: " & DatabaseName, ex)
        Finally
            cmd.Dispose()
            con.Close()
            con.Dispose()
        End Try
    End Function

    Public Overrides Function GetColumnList(TableName As String) As List(Of String)
        Dim sDBName As String = Me.DatabaseName
        Dim sTableName As String = TableName
        ' Only the first two dot-separated parts are used. "wrdb.Stations" gives schema wrdb and
        ' table Stations, while a name without a dot falls back to the current DatabaseName.
        If TableName.Contains(".") Then
            sDBName = TableName.Split(".")(0)
            sTableName = TableName.Split(".")(1)
        End If
        Dim OutList As New List(Of String)

        ' Because table_schema is compared with LIKE, any % or _ in the database name acts as a
        ' wildcard.
        For Each fields As Object() In GetRecordList($"Select {SQLUCase("column_name")} FROM information_schema.columns WHERE table_name = '{EscapeSql(sTableName)}' AND table_schema LIKE '{EscapeSql(sDBName)}'")
            OutList.Add(fields(0))
        Next

        Return OutList
    End Function

    ''' <summary>
    ''' Retrieves the list of user tables or views in the current and temporary DB
    ''' </summary>
    ''' <returns>A list of table or view names</returns>
    Private Function GetTable_ViewList(IsTable As Boolean) As List(Of String)
        Using connection As DbConnection = CreateConnection()
            connection.Open()

            ' Check for repetetive request within 1 second - If so return existing list
            Dim dtNow As DateTime = Now
            Dim ts As TimeSpan = dtNow.Subtract(LastRequest)
            ' This is the reason both lists are loaded in one pass. If GetViewList is called 0.3
            ' seconds after GetTableList, it returns the views that GetTableList's query already
            ' gathered.
            If ts.TotalSeconds < 1 Then
                If IsTable Then
                    Return lstTables
                Else
                    Return lstViews
                End If
            End If

            ' Both lists are cleared because the single pass below refills both of them.
            lstTables.Clear()
            lstViews.Clear()

            For i As Integer = 1 To 2
                ' Choose picks DatabaseName on pass 1 and TempDBName on pass 2, so the results
                ' merge both schemas. A name present in both schemas appears twice.
                Using dr As DbDataReader = ExecuteReader($"SELECT table_name,table_type FROM information_schema.tables WHERE table_schema LIKE '{EscapeSql(CStr(Choose(i, DatabaseName, TempDBName)))}'", connection)
                    While dr IsNot Nothing AndAlso dr.Read
                        Dim sTName As String = Proper(dr.GetString(0))
                        Dim sType As String = dr.GetString(1)
                        ' The type test ignores case. Rows of any other table_type are skipped.
                        If String.Compare(sType, "Base Table", True) = 0 Then
                            lstTables.Add(sTName)
                        ElseIf String.Compare(sType, "View", True) = 0 Then
                            lstViews.Add(sTName)
                        End If
                    End While
                End Using
            Next

            ' update final datetime
            LastRequest = Now
            Return IIf(IsTable, lstTables, lstViews)
        End Using
    End Function

    Public Overrides Function GetTableList() As List(Of String)
        Return GetTable_ViewList(True)
    End Function

    Public Overrides Function GetViewList() As List(Of String)
        Return GetTable_ViewList(False)
    End Function

    Private Function Table_ViewExists(Name As String, IsTable As Boolean) As Boolean
        Dim sDBName As String = Me.DatabaseName
        Dim sName As String = Name
        If Name.Contains(".") Then
            sDBName = Name.Split(".")(0)
            sName = Name.Split(".")(1)
        End If
        ' TestNull turns a null result into 0, so the method returns True only when the count is
        ' not zero.
        Return TestNull(ExecuteScalar($"Select COUNT(*) FROM information_schema.tables WHERE table_schema Like '{EscapeSql(sDBName)}' AND table_name = '{EscapeSql(sName)}' AND table_type LIKE '{IIf(IsTable, "Base Table", "View")}'"), 0) <> 0
    End Function

    Public Overrides Function TableExists(ByVal TableName As String) As Boolean
        Return Table_ViewExists(TableName, True)
    End Function

    Public Overrides Function ViewExists(ByVal ViewName As String) As Boolean
        Return Table_ViewExists(ViewName, False)
    End Function

    Public Overrides Async Function GetColumnListAsync(TableName As String) As Task(Of List(Of String))
        Using connection As DbConnection = CreateConnection()
            connection.Open()

            Dim OutList As New List(Of String)

            Dim sDBName As String = Me.DatabaseName
            Dim sTableName As String = TableName
            If TableName.Contains(".") Then
                sDBName = TableName.Split(".")(0)
                sTableName = TableName.Split(".")(1)
            End If

            ' Column names are upper-cased here. The connection itself is opened synchronously
            ' even though the read is awaited.
            Using dr As DbDataReader = Await ExecuteReaderAsync($"SELECT column_name FROM information_schema.columns WHERE table_name = '{EscapeSql(sTableName)}' AND table_schema LIKE '{EscapeSql(sDBName)}'", connection)
                While dr IsNot Nothing AndAlso dr.Read
                    OutList.Add(dr.GetString(0).ToUpper)
                End While
            End Using

            Return OutList
        End Using
    End Function

    Public Overrides Async Function GetIndexListAsync(TableName As String) As Task(Of List(Of String))
        Using connection As DbConnection = CreateConnection()
            connection.Open()
            Dim OutList As New List(Of String)

            Dim sDBName As String = Me.DatabaseName
            Dim sTableName As String = TableName
            If TableName.Contains(".") Then
                sDBName = TableName.Split(".")(0)
                sTableName = TableName.Split(".")(1)
            End If

            ' information_schema.statistics holds one row per column per index, so a column can
            ' appear more than once. The list holds column names, not index names.
            Using dr As DbDataReader = Await ExecuteReaderAsync($"SELECT column_name FROM information_schema.statistics WHERE table_name = '{EscapeSql(sTableName)}' AND table_schema LIKE '{EscapeSql(sDBName)}'", connection)
                While dr IsNot Nothing AndAlso dr.Read
                    OutList.Add(dr.GetString(0).ToUpper)
                End While
            End Using

            Return OutList
        End Using
    End Function

    ''' <summary>
    ''' Retrieves the list of user tables or views in the current and temporary DB
    ''' </summary>
    ''' <returns>A list of table or view names</returns>
    Private Async Function GetTable_ViewListAsync(IsTable As Boolean) As Task(Of List(Of String))
        Using connection As DbConnection = CreateConnection()
            connection.Open()

            ' Check for repetetive request within 1 second - If so return existing list
            Dim dtNow As DateTime = Now
            Dim ts As TimeSpan = dtNow.Subtract(LastRequest)
            ' Reads the same cache and timestamp as the synchronous version, so a refresh made by
            ' either method serves both.
            If ts.TotalSeconds < 1 Then
                If IsTable Then
                    Return lstTables
                Else
                    Return lstViews
                End If
            End If

            ' The results are gathered into new lists first, so the shared lists are not left
            ' empty while the queries are awaited.
            Dim newTables As New List(Of String)
            Dim newViews As New List(Of String)

            For i As Integer = 1 To 2
                Using dr As DbDataReader = Await ExecuteReaderAsync($"SELECT table_name,table_type FROM information_schema.tables WHERE table_schema LIKE '{EscapeSql(CStr(Choose(i, DatabaseName, TempDBName)))}'", connection)
                    While dr IsNot Nothing AndAlso dr.Read
                        Dim sTName As String = Proper(dr.GetString(0))
                        Dim sType As String = dr.GetString(1)
                        If String.Compare(sType, "Base Table", True) = 0 Then
                            newTables.Add(sTName)
                        ElseIf String.Compare(sType, "View", True) = 0 Then
                            newViews.Add(sTName)
                        End If
                    End While
                End Using
            Next

            ' The lock on lstTables covers only the swap, so both cached lists are replaced
            ' together.
            SyncLock lstTables
                lstTables.Clear()
                lstTables.AddRange(newTables)
                lstViews.Clear()
                lstViews.AddRange(newViews)
            End SyncLock

            ' update final datetime
            LastRequest = Now
            Return IIf(IsTable, lstTables, lstViews)
        End Using
    End Function

    Public Overrides Async Function GetTableListAsync() As Task(Of List(Of String))
        Return Await GetTable_ViewListAsync(True)
    End Function

    Public Overrides Async Function GetViewListAsync() As Task(Of List(Of String))
        Return Await GetTable_ViewListAsync(False)
    End Function

    Public Overrides Async Function GetRecordCountAsync(TableName As String, CommandTimeout As Integer, Optional ct As CancellationToken = Nothing) As Task(Of Integer)
        ' TableName is placed in the SQL unescaped, so it must already be a valid table reference.
        ' The COUNT result is converted with CInt.
        Return CInt(Await ExecuteScalarAsync($"SELECT COUNT(*) FROM {TableName}", CommandTimeout, ct))
    End Function

    Private Async Function Table_ViewExistsAsync(Name As String, IsTable As Boolean) As Task(Of Boolean)
        Dim sDBName As String = Me.DatabaseName
        Dim sName As String = Name
        If Name.Contains(".") Then
            sDBName = Name.Split(".")(0)
            sName = Name.Split(".")(1)
        End If
        ' Same test as Table_ViewExists, with a null count treated as 0 and any other nonzero
        ' count as found.
        Return TestNull(Await ExecuteScalarAsync($"SELECT COUNT(*) FROM information_schema.tables WHERE table_schema LIKE '{EscapeSql(sDBName)}' AND table_name = '{EscapeSql(sName)}' AND table_type LIKE '{IIf(IsTable, "Base Table", "View")}'"), 0) <> 0
    End Function

    Public Overrides Async Function TableExistsAsync(TableName As String) As Task(Of Boolean)
        Return Await Table_ViewExistsAsync(TableName, True)
    End Function

    Public Overrides Async Function ViewExistsAsync(ViewName As String) As Task(Of Boolean)
        Return Await Table_ViewExistsAsync(ViewName, False)
    End Function
#End Region
End Class
