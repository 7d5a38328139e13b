' Runs SQL statements and queries asynchronously, either through the provider's own async calls or
' by running the synchronous call on a worker thread with Task.Run, chosen by TryAsyncApproach and
' the database type. ExecuteNonQueryAsync opens and closes its own connection unless a transaction
' supplies one, stores failures in LastException and returns -2 instead of throwing.
' GetRecordListAsync opens a connection, gets a reader from ExecuteReaderAsync and copies each row
' into an object array.
Imports System.Data.Common
Imports System.Threading

Partial Public MustInherit Class clsDB
    Implements IDisposable
    
    ''' <summary>
    ''' Returns False when views are unsupported; otherwise True only if every requested name is in
    ''' the view list, so an empty array gives True.
    ''' </summary>
    Public Overridable Async Function ViewExistsAsync(ViewNames() As String) As Task(Of Boolean)
        If Not SupportsViews() Then Return False
        Dim tables = Await GetViewListAsync()
        For Each viewName In ViewNames
            ' Each name goes through TableName and then Proper before the lookup, so the view list
            ' must hold names in that same form.
            If Not tables.Contains(Proper(TableName(viewName))) Then Return False
        Next
        Return True
    End Function
    
    Public Overloads  Async function ExecuteNonQueryAsync(SqlString As String, Optional ct As CancellationToken = Nothing) As Task(Of Integer)
        ' A timeout of -1 means the class-level CommandTimeout is used.
        Return Await ExecuteNonQueryAsync(SqlString:=SqlString, Trans:=Nothing, ct:=ct, TimeoutOverride:=-1)
    End Function


    Public Overloads Async Function ExecuteNonQueryAsync(SqlString As String, Trans As DbTransaction, Optional ct As CancellationToken = Nothing, Optional TimeoutOverride As Integer = -1) As Task(Of Integer)

        Dim returnvalue As Integer = -1
        Dim sw As New Stopwatch : sw.Start()

        Dim Conn As DbConnection = Nothing
        ' Without a transaction this method owns a new connection and closes it at the end; with
        ' one it borrows Trans.Connection and leaves it open for the caller.
        If Trans Is Nothing Then
            Conn = CreateConnection()
            Await Conn.OpenAsync
        Else
            Conn = Trans.Connection
        End If

        Using cmd = Conn.CreateCommand
            With cmd
                'Configure the command
                .Transaction = trans
                .CommandText = sqlString
                ' -1 selects CommandTimeout and any other value is used as given, but a positive
                ' application-wide override replaces both, e.g. TimeoutOverride 30 with a setting
                ' of 120 gives 120.
                .CommandTimeout = IIf(TimeoutOverride = -1, CommandTimeout, TimeoutOverride)
                If ApplicationSettings.TimeoutOverride > 0 Then
                    .CommandTimeout = ApplicationSettings.TimeoutOverride
                End If

                Try
                    'Perform the Execute
                    If TryAsyncApproach Then
                        Select Case dbType 'Only certain databases support Async queries properly, the rest need to go to Executenonquery!
                            Case enumDBType.SQL_Server,
                                    enumDBType.PostgreSQL
                                'The following, is basically a pass-thru and gives you more consistency in how Async approaches function when performing ExecuteNonQuery

                                returnvalue = Await .ExecuteNonQueryAsync(ct) 'Run query directly on async
                                 
                            Case Else
                                    ' The token is not passed to this worker call, so a running
                                    ' statement is not interrupted; the token is only checked
                                    ' after it finishes, and the TimeoutException is caught below,
                                    ' giving -2.
                                    returnvalue = Await Task.Run(Function() .ExecuteNonQuery)
                                    If ct.IsCancellationRequested Then Throw New TimeoutException("The query timed out due to expired cancellation token.")
                        End Select
                    Else
                        returnvalue = Await .ExecuteNonQueryAsync(ct) 'Run query directly on async
                    End If

                Catch ex As Exception
                    ' Every exception, cancellation included, ends here, so callers must test for
                    ' -2 rather than catch.
                    LastException = ex
                    returnvalue = -2
                End Try

                'If you modify the database structure, get rid of the cache
                If sqlString.ToUpper.Contains("CREATE VIEW") OrElse sqlString.ToUpper.Contains("DROP VIEW") OrElse sqlString.ToUpper.Contains("ALTER VIEW") OrElse sqlString.ToUpper.Contains("CREATE OR REPLACE VIEW") OrElse sqlString.ToUpper.Contains("ALTER TABLE") Then
                    Schema_Views = Nothing
                    Schema_Columns = Nothing
                End If

                DebugTime(sqlString, sw, NameOf(ExecuteNonQueryAsync))
            End With
        End Using

        ' Only a connection opened above is closed; a transaction's connection must stay open.
        If trans Is Nothing Then
            Conn.Close() 'Close inner connection
            Conn.Dispose()
        End If

        Return returnvalue

    End Function

    ''' <summary>
    ''' An empty list is returned when ExecuteReaderAsync yields Nothing; each row gets a fresh
    ''' array sized to FieldCount.
    ''' </summary>
    Public Overridable Async Function GetRecordListAsync(SqlString As String) As Task(Of List(Of Object()))
        Dim records As New List(Of Object())
        Using conn = CreateConnection()
            Await conn.OpenAsync

            Using reader = Await ExecuteReaderAsync(SqlString, conn)

                ' Lets GetValues read Oracle numbers that exceed Decimal's range without an
                ' InvalidCastException.
                If DatabaseType = enumDBType.Oracle AndAlso reader IsNot Nothing Then DirectCast(reader, Oracle.ManagedDataAccess.Client.OracleDataReader).SuppressGetDecimalInvalidCastException = True

                While reader IsNot Nothing AndAlso reader.HasRows AndAlso reader.Read
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    records.Add(values)
                End While

            End Using
        End Using
        Return records
    End Function

    ''' <summary>
    ''' Passes a default token, which is never cancelled, and -1 for the standard timeout.
    ''' </summary>
    Public Overridable Async Function ExecuteReaderAsync(SqlString As String, Conn As DbConnection) As Task(Of DbDataReader)
        Return Await ExecuteReaderAsync(SqlString, Conn, Nothing, -1)
    End Function

    ''' <summary>
    ''' The returned reader stays tied to Conn, which the caller must keep open until the reader is
    ''' finished and then dispose.
    ''' </summary>
    Public Overridable Async Function ExecuteReaderAsync(SqlString As String, Conn As DbConnection, ct As CancellationToken, TimeoutOverride As Integer) As Task(Of DbDataReader)
        Dim sw As New Stopwatch : sw.Start()
        Dim reader As DbDataReader = Nothing

        Using cmd = Conn.CreateCommand
            With cmd
                'Configure the command
                .CommandText = SqlString
                .CommandTimeout = IIf(TimeoutOverride = -1, CommandTimeout, TimeoutOverride)
                If ApplicationSettings.TimeoutOverride > 0 Then
                    .CommandTimeout = ApplicationSettings.TimeoutOverride
                End If
            End With

            If TryAsyncApproach Then
                Select Case dbType 'Only certain databases support Async queries properly, the rest need to go to ExecuteReader!
                    Case enumDBType.SQL_Server,
                            enumDBType.PostgreSQL
                        reader = Await cmd.ExecuteReaderAsync(CommandBehavior.Default, ct) 'Run query directly on async
                    Case Else
                        Try
                            ' If the token is already cancelled, the task never starts and the
                            ' OperationCanceledException is rethrown as TimeoutException; after a
                            ' completed call, a cancelled token disposes the reader first.
                            Await Task.Run(Function()
                                               reader = cmd.ExecuteReader
                                               Return True
                                           End Function, ct)
                            If ct.IsCancellationRequested Then
                                reader?.Dispose()
                                ct.ThrowIfCancellationRequested()
                            End If
                        Catch ex As OperationCanceledException
                            Throw New TimeoutException("The query timed out due to expired cancellation token.", ex)
                        End Try
                End Select
            Else
                ' Only this path swallows errors, returning Nothing with LastException set and
                ' skipping DebugTime; the other paths let exceptions reach the caller.
                Try
                    reader = Await cmd.ExecuteReaderAsync(CommandBehavior.Default, ct) 'Run query directly on async
                Catch ex As Exception
                    LastException = ex
                    Return Nothing
                End Try
            End If

            DebugTime(SqlString, sw, NameOf(ExecuteReaderAsync))
            Return reader
        End Using
    End Function

End Class
