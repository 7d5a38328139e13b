Imports System.Threading
Public Class clsDBSQLite : Inherits clsDB

Public Sub New()

    MyBase.New()

End Sub

Public Overrides Function Clone() As clsDB

    Clone = New clsDBSQLite
    ' The clone is created as the SQLite type, and the shared settings are copied by
    ' CloneSelf.
    CloneSelf(Clone)

End Function

Public Overrides Function CreateCommand(ByVal SqlString As String, ByVal Connection As System.Data.Common.DbConnection) As System.Data.Common.DbCommand
    Return New System.Data.SQLite.SQLiteCommand(SqlString, Connection)
End Function
Public Overrides Function CreateCommandBuilder(ByVal da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
    Return New System.Data.SQLite.SQLiteCommandBuilder(da)
End Function
Public Overrides Function CreateDataAdapter(ByVal SqlString As String, ByVal Connection As System.Data.Common.DbConnection) As System.Data.Common.DbDataAdapter
    Return New System.Data.SQLite.SQLiteDataAdapter(SqlString, Connection)
End Function
Public Overrides Function CreateDataAdapter(ByVal Command As System.Data.Common.DbCommand) As System.Data.Common.DbDataAdapter
    Return New System.Data.SQLite.SQLiteDataAdapter(Command)
End Function
Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, ByVal ParameterName As String, ByVal DataType As System.Type, Optional ByVal Size As Integer = 0) As System.Data.Common.DbParameter
    Dim DbType As System.Data.DbType
    If DataType Is GetType(String) Then
        DbType = System.Data.DbType.String
    ElseIf DataType Is GetType(Date) Then
        DbType = System.Data.DbType.Date
    ElseIf DataType Is GetType(Double) Then
        DbType = System.Data.DbType.Double
    ElseIf DataType Is GetType(Integer) Then
        DbType = System.Data.DbType.Int32
    ElseIf DataType Is GetType(Boolean) Then
        DbType = System.Data.DbType.Boolean
    ElseIf DataType Is GetType(Short) Then
        DbType = System.Data.DbType.Int16
    ElseIf DataType Is GetType(Byte()) Then
        DbType = System.Data.DbType.Binary
        ' Binary values take the largest Integer size so that large blobs are not cut short.
        Size = 2147483647
    Else
        ' Only the seven types above are mapped, and any other type is rejected here.
        Throw New ApplicationException("Invalid type passed to Parameter")
    End If

    Dim Param As Object
    Param = Command.CreateParameter
    With Param
        .ParameterName = ParameterName
        .DbType = DbType
        .Size = Size
        ' The parameter starts as DBNull, so a value that is never assigned is written as
        ' NULL.
        .Value = System.DBNull.Value
    End With

    Return Param

End Function

Public Overrides Function CreateConnection() As System.Data.Common.DbConnection

    Dim CSB As New System.Data.SQLite.SQLiteConnectionStringBuilder()
    CSB.DataSource = DataSource
    If String.IsNullOrEmpty(Password) = False Then
        CSB.Password = Password
    End If
    CSB.DefaultTimeout = CommandTimeout ' Command timeout is in seconds, 
    CSB.SyncMode = System.Data.SQLite.SynchronizationModes.Off ' Full If want Rollback journaling  Not the speed, Off disables all disk sync operations - risk of corruption if save failure/crash
    ' WAL mode keeps "-wal" and "-shm" files beside the database file, so copies of the
    ' database must include them.
    CSB.JournalMode = System.Data.SQLite.SQLiteJournalModeEnum.Wal ' Off  Not the speed, WAL For high concurrency, Persist For compatibility, Memory For speed (without fall back Transaction support)
    ' SQLite applies a new page size only to a database that has no tables yet, or when VACUUM
    ' rebuilds the file.
    CSB.PageSize = 8192
    ' A positive cache size counts pages, so 10000 pages of 8192 bytes allows about 80 MB of
    ' page cache per connection.
    CSB.CacheSize = 10000 ' Increase cache size For better performance
    ' With this off, opening a path that does not exist creates a new empty database instead
    ' of failing.
    CSB.FailIfMissing = False
    CSB.ReadOnly = False

    CSB.LegacyFormat = False ' Use latest SQLite format
    CSB.Pooling = True ' Enable connection pooling

    Return New System.Data.SQLite.SQLiteConnection(CSB.ConnectionString)

End Function

Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean

    Try
        ' The file path comes from DataSource. The file stays empty until SQLite first writes
        ' to it.
        System.Data.SQLite.SQLiteConnection.CreateFile(DataSource)

        Return True
    Catch ex As Exception

        ' Failures are rethrown, so this method never returns False.
        Throw

    End Try

End Function

Private Function GetTable_ViewList(ByVal IsTable As Boolean) As List(Of String)

    Dim rVal As New List(Of String)

    ' LIKE in SQLite ignores case for ASCII text, and sqlite_master also holds index and
    ' trigger rows, which this filter excludes.
    For Each T As String In GetRecordList("sqlite_master", "name", $"WHERE type Like '{IIf(IsTable, "table", "view")}'")
        rVal.Add(Proper(T))
    Next

    Return rVal

End Function

Public Overrides Function GetTableList() As List(Of String)

    Return GetTable_ViewList(True)

End Function
Public Overrides Function GetViewList() As List(Of String)

    Return GetTable_ViewList(False)

End Function

Private Async Function GetTable_ViewListAsync(ByVal IsTable As Boolean) As Task(Of List(Of String))

    Dim rVal As New List(Of String)

    For Each T As String In Await GetRecordListAsync("sqlite_master", "name", $"WHERE type LIKE '{IIf(IsTable, "table", "view")}'")
        rVal.Add(Proper(T))
    Next

    Return rVal

End Function
Public Overrides Async Function GetTableListAsync() As Task(Of List(Of String))

    Return Await GetTable_ViewListAsync(True)

End Function
Public Overrides Async Function GetViewListAsync() As Task(Of List(Of String))

    Return Await GetTable_ViewListAsync(False)

End Function

Public Overrides Async Function RepairDatabaseAsync(ByVal prog As IProgress(Of clsProgress), ByVal ct As Threading.CancellationToken, Optional ByVal Interactive As Boolean = False) As Task(Of Boolean)

    'Do The VACUUM 
    'Similar documentation from when using 3.3.10
    'VACUUM command Or pragma auto_vacuum may change rowids of tables In SQLite. Auto_vacuum only moves content around within the database file.
    'The VACUUM command builds the entire database again from scratch.
    'After VACUUM all table rowids should be reassigned densely starting from 1 And the next automatically selected rowid will be one more than the largest rowid in the database.
    'VACUUM will fail if there Is an open transaction on the database connection that Is executing the VACUUM.
    'VACUUM requires temporary disk space approximately equal to the original database file.
    'The VACUUM command may change the ROWIDs of entries in any tables that do Not have an explicit INTEGER PRIMARY KEY.

    Try
        prog.Report(New clsProgress("Repairing"))
        Return Await ExecuteNonQueryAsync("VACUUM", ct) <> 0
    Finally
        ' This runs on success, failure and cancellation alike, so the progress display is
        ' always cleared.
        prog.Report(Nothing)
    End Try

End Function

End Class
